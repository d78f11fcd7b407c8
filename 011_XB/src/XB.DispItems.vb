' Switches the main board of the XB form between library views and routes board mouse input to the
' shared handlers. The views are the album, tag, queue, keyword and trash lists, and the file list
' inside one album, tag, queue or keyword. A list view configures a clsSearch with the project
' folders, runs its Search method, stores the counts in AllItemCount and DisplayItemCount, and
' draws the result through DispFindFile. A file view instead builds a single-element dsMACriteria
' equality condition and hands it to FindFile. Each view deletes its stale saved state with
' DeleteState and records itself with SaveState under its xbFindType, so the tree click handler
' can restore the file view first, then the list view, before it rebuilds anything. While work
' runs, cmdEXEC shows 中断 with the stop image; afterwards it returns to 更新, and Processing and
' Suspend are cleared.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Runtime.Remoting.Messaging
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Windows.Forms
Imports csCore
Imports csCore.CoreModules
Imports csCore.ProjectEdit
Imports csCore.Forms
Imports csCore.Drawing
Imports csView.ViewModules
Imports csView.ControlModules
Imports csEdit.ControlModules
Imports csEdit
Imports csEdit.EFEEX
Partial Public Class XB
    Inherits csXBForm

#Region "ライブラリ操作"
    ''' <summary>
    ''' Runs when a library tree node is clicked with either mouse button. It saves the current
    ''' view, clears the board, then picks a view from the node text. For album, tag, queue and
    ''' keyword it tries LoadState for the file view, then for the list view, and only then rebuilds
    ''' the list. Trash is always searched afresh. After the view is chosen, a right click also
    ''' attaches the context menu that matches the node.
    ''' </summary>
    Private Sub trvLIBRARY_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvLIBRARY.NodeMouseClick
        ' r holds the result of each LoadState or search call; True means a saved view was
        ' restored or the search succeeded.
        Dim r As Boolean
        Dim sb As New clsSearch
        Dim dsFile() As csFileInfo
        Dim uo As UserOptionInfo

        '新規フォルダがリネームされてから名前が空白で確定された時の
        '2度打ちを防ぐため
        If e.Node.Text = "" Then
            Exit Sub
        End If

        ' Makes the clicked node the selected one even on a right click, which a TreeView does not
        ' do by itself, so later code and the context menu see the node that was actually clicked.
        tabLIBRARY.SelectedIndex = 0
        trvLIBRARY.SelectedNode = e.Node

        '連続してクリックするとエラーが大量発生する場合がある
        '(おそらく描画中の為)ので、操作できなくする
        trvLIBRARY.Enabled = False

        '現在のセレクトを保存
        SaveState(Me.DisplayType, Nothing)

        ' SetViewBoard and ClearDisp leave an empty board. The up-one-level button stays off
        ' unless a file-level view is restored below, because only those views sit inside a single
        ' album, tag, queue or keyword.
        SetViewBoard()

        ClearDisp()
        Me.tsbLOCATIONMOVE_PARENT.Enabled = False

        ' The first four branches follow one pattern: check only their own mnuDISP item, then
        ' restore or rebuild. The order is LoadState of the file view, then LoadState of the list
        ' view, then a fresh Disp call with Async False.
        Select Case e.Node.Text
            Case "アルバム"
                'アルバム一覧を表示する

                Me.mnuDISP_ALBUM.Checked = True
                Me.mnuDISP_TAG.Checked = False
                Me.mnuDISP_QUEUE.Checked = False
                Me.mnuDISP_KEYWORD.Checked = False
                Me.mnuDISP_TRUSH.Checked = False
                Me.mnuDISP_TAGTREE.Checked = False
                Me.mnuDISP_TAGLIST.Checked = False
                Me.mnuDISP_MINIALBUM.Checked = False

                'アルバムファイル選択を保存していた場合、そのファイルを再表示する
                'アルバムファイル保存がアルバム一覧を呼び出していれば、アルバムファイル一覧呼び出し
                r = LoadState(xbFindType.AlbumFile)
                ' Example: if an album's file list was saved, it is restored and picture tools
                ' plus the parent button are enabled. If only the album list was saved, that list
                ' is restored with picture tools off. If neither was saved, DispAlbum(False) runs
                ' a new search.
                If r = True Then
                    DisplayType = xbFindType.AlbumFile
                    PictureToolEnabledControl(True)
                    Me.tsbLOCATIONMOVE_PARENT.Enabled = True
                Else
                    'アルバム一覧呼び出しを記録していた場合、再表示する
                    r = LoadState(xbFindType.Album)
                    If r = True Then
                        ' A restored list view belongs to no single album, so the current album
                        ' name and directory are emptied; otherwise captions and later saves would
                        ' still point at the last album.
                        CurrentAlbumName = ""
                        CurrentAlbumDirectoryName = ""
                        DisplayType = xbFindType.Album
                        PictureToolEnabledControl(False)

                    Else
                        '何も保存していなければ、アルバム一覧を表示する
                        DispAlbum(False)

                    End If
                End If

            Case "タグ"
                'タグ一覧を表示する

                Me.mnuDISP_ALBUM.Checked = False
                Me.mnuDISP_TAG.Checked = True
                Me.mnuDISP_QUEUE.Checked = False
                Me.mnuDISP_KEYWORD.Checked = False
                Me.mnuDISP_TRUSH.Checked = False
                Me.mnuDISP_TAGTREE.Checked = False
                Me.mnuDISP_TAGLIST.Checked = False
                Me.mnuDISP_MINIALBUM.Checked = False

                ' Tag branch: the same restore order as albums, trying TagFile first, then Tag,
                ' and calling DispTag(False) when neither was saved.
                r = LoadState(xbFindType.TagFile)
                If r = True Then
                    DisplayType = xbFindType.TagFile
                    PictureToolEnabledControl(True)
                    Me.tsbLOCATIONMOVE_PARENT.Enabled = True
                Else
                    r = LoadState(xbFindType.Tag)
                    If r = True Then
                        CurrentAlbumName = ""
                        CurrentAlbumDirectoryName = ""
                        DisplayType = xbFindType.Tag
                        PictureToolEnabledControl(False)
                    Else
                        DispTag(False)
                    End If
                End If
            Case "キュー"
                'キューリストを表示する

                Me.mnuDISP_ALBUM.Checked = False
                Me.mnuDISP_TAG.Checked = False
                Me.mnuDISP_QUEUE.Checked = True
                Me.mnuDISP_KEYWORD.Checked = False
                Me.mnuDISP_TRUSH.Checked = False
                Me.mnuDISP_TAGTREE.Checked = False
                Me.mnuDISP_TAGLIST.Checked = False
                Me.mnuDISP_MINIALBUM.Checked = False

                'キュー表示を記録していなければ、キュー一覧を表示する
                r = LoadState(xbFindType.QueueFile)
                ' Queue branch: a restored QueueFile enables the picture tools and the parent
                ' button, while a restored Queue list clears the album context.
                If r = True Then
                    DisplayType = xbFindType.QueueFile
                    PictureToolEnabledControl(True)
                    Me.tsbLOCATIONMOVE_PARENT.Enabled = True
                Else
                    r = LoadState(xbFindType.Queue)
                    If r = True Then
                        CurrentAlbumName = ""
                        CurrentAlbumDirectoryName = ""
                        DisplayType = xbFindType.Queue
                        PictureToolEnabledControl(False)
                    Else
                        DispQueue(False)
                    End If
                End If
            Case "キーワード"
                'キーワードを表示する

                Me.mnuDISP_ALBUM.Checked = False
                Me.mnuDISP_TAG.Checked = False
                Me.mnuDISP_QUEUE.Checked = False
                Me.mnuDISP_KEYWORD.Checked = True
                Me.mnuDISP_TRUSH.Checked = False
                Me.mnuDISP_TAGTREE.Checked = False
                Me.mnuDISP_TAGLIST.Checked = False
                Me.mnuDISP_MINIALBUM.Checked = False

                'キーワード一覧を記録していなければ表示
                r = LoadState(xbFindType.KeywordFile)
                ' Keyword branch: restores KeywordFile or Keyword; when neither was saved,
                ' DispKeyword rebuilds the keyword list.
                If r = True Then
                    DisplayType = xbFindType.KeywordFile
                    PictureToolEnabledControl(True)
                    Me.tsbLOCATIONMOVE_PARENT.Enabled = True
                Else
                    r = LoadState(xbFindType.Keyword)
                    If r = True Then
                        CurrentAlbumName = ""
                        CurrentAlbumDirectoryName = ""
                        DisplayType = xbFindType.Keyword
                        PictureToolEnabledControl(False)
                    Else
                        DispKeyword(False)
                    End If
                End If
            ' The trash branch never restores a saved view: it deletes all three trash states and
            ' searches the trash folder every time the node is clicked.
            Case "ゴミ箱"
                'ゴミ箱内の全ファイルを検索し、表示する

                Me.mnuDISP_ALBUM.Checked = False
                Me.mnuDISP_TAG.Checked = False
                Me.mnuDISP_QUEUE.Checked = False
                Me.mnuDISP_KEYWORD.Checked = False
                Me.mnuDISP_TRUSH.Checked = True
                Me.mnuDISP_TAGTREE.Checked = False
                Me.mnuDISP_TAGLIST.Checked = False
                Me.mnuDISP_MINIALBUM.Checked = False

                'インストールモードであれば無効
                If Me.LicenseMode = xbLicenseMode.LM_Install Then
                    Exit Sub
                End If

                '画像表示ツールを全て無効化
                PictureToolEnabledControl( _
                    False _
                    )

                ' Trush, TrushSub and TrushFile are all deleted so that no older trash view can be
                ' restored in place of the new search.
                DeleteState(xbFindType.Trush)
                DeleteState(xbFindType.TrushSub)
                DeleteState(xbFindType.TrushFile)

                '処理中を示すためメニュー無効
                Me.TabControl1.Enabled = False

                '「更新」ボタンを中止ボタンに変更
                Me.cmdEXEC.Text = "中断"
                ' While the search runs, cmdEXEC becomes the stop button and TabControl1 is
                ' disabled. Both are restored after the search whether it succeeds or not.
                Me.cmdEXEC.Enabled = True
                Me.cmdEXEC.ImageKey = "oparate-stop"

                'ファイル表示無効
                Me.DisplayType = xbFindType.None
                ClearDispFileInfo()
                ClearDisp()

                '検索実施
                With sb
                    ' The trash search is given IndexPath and TrushPath but no LinkPath, unlike
                    ' the album, tag, queue and keyword searches.
                    .ProjectConfigPath = CurrentProjectPath
                    .LibraryPath = CurrentProjectLibraryFolder
                    .IndexPath = CurrentProjectIndexFolder
                    .FilterPath = CurrentProjectFilterFolder
                    .TrushPath = CurrentProjectTrushFolder
                End With
                ' DisplayType is None while the board is cleared and becomes Trush just before the
                ' search, so DispFindFile and the later SaveState both see the trash view.
                DisplayType = xbFindType.Trush
                r = sb.SearchTrush()

                ' On success AllItemCount is the length of the returned file array, and
                ' DisplayItemCount is what DispFindFile reports as drawn. On failure both become
                ' zero and the board is repainted empty.
                If r = True Then

                    'ファイル一覧を取得
                    dsFile = sb.dsFileInfo


                    'これらファイル数取得
                    AllItemCount = dsFile.Count
                    '線形検索無しで表示する
                    DisplayItemCount = DispFindFile(xbFindType.Trush, dsFile, uo, False)

                Else
                    AllItemCount = 0
                    DisplayItemCount = 0
                    Me.pnlVIEWBOARD.Refresh()
                End If


                '有効化
                Me.TabControl1.Enabled = True

                '「中止」ボタンを更新ボタンに変更
                Me.cmdEXEC.Text = "更新" 'action
                Me.cmdEXEC.Enabled = True
                Me.cmdEXEC.ImageKey = "oparate-start"

                '見出し、設定を保存
                Me.SetFormText("【ゴミ箱】")
                ' The trash list is saved without criteria, like the other list views; the caption
                ' is set just before.
                SaveState(xbFindType.Trush, Nothing)

                SetStatus("")


        End Select

        ' Filters are disabled and cleared after every branch, so no filter carries over from the
        ' previous view. The tree, disabled at the start against rapid repeated clicks, is enabled
        ' again here.
        DisableFilter()
        ClearFilter()

        SetStatus("")

        trvLIBRARY.Enabled = True

        pnlVIEWBOARD.Refresh()
        pnlOBJECT.Refresh()

        'コンテキストメニューの表示
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Exactly one item of ctmLIBRARY is made visible, the one that matches the node. Any
            ' other node text removes the form's context menu.
            Select Case e.Node.Text
                Case "アルバム"
                    ctmLIBRARY_ALBUM_MANAGER.Visible = True
                    ctmLIBRARY_TAG_MANAGER.Visible = False
                    ctmLIBRARY_QUEUE_MANAGER.Visible = False
                    ctmLIBRARY_KEYWORD_MANAGER.Visible = False
                    ctmLIBRARY_TRUSH_CLEAR.Visible = False
                    Me.ContextMenuStrip = ctmLIBRARY
                Case "タグ"
                    ctmLIBRARY_ALBUM_MANAGER.Visible = False
                    ctmLIBRARY_TAG_MANAGER.Visible = True
                    ctmLIBRARY_QUEUE_MANAGER.Visible = False
                    ctmLIBRARY_KEYWORD_MANAGER.Visible = False
                    ctmLIBRARY_TRUSH_CLEAR.Visible = False
                    Me.ContextMenuStrip = ctmLIBRARY
                Case "キュー"
                    ctmLIBRARY_ALBUM_MANAGER.Visible = False
                    ctmLIBRARY_TAG_MANAGER.Visible = False
                    ctmLIBRARY_QUEUE_MANAGER.Visible = True
                    ctmLIBRARY_KEYWORD_MANAGER.Visible = False
                    ctmLIBRARY_TRUSH_CLEAR.Visible = False
                    Me.ContextMenuStrip = ctmLIBRARY
                Case "キーワード"
                    ctmLIBRARY_ALBUM_MANAGER.Visible = False
                    ctmLIBRARY_TAG_MANAGER.Visible = False
                    ctmLIBRARY_QUEUE_MANAGER.Visible = False
                    ctmLIBRARY_KEYWORD_MANAGER.Visible = True
                    ctmLIBRARY_TRUSH_CLEAR.Visible = False
                    Me.ContextMenuStrip = ctmLIBRARY
                Case "ゴミ箱"
                    ctmLIBRARY_ALBUM_MANAGER.Visible = False
                    ctmLIBRARY_TAG_MANAGER.Visible = False
                    ctmLIBRARY_QUEUE_MANAGER.Visible = False
                    ctmLIBRARY_KEYWORD_MANAGER.Visible = False
                    ctmLIBRARY_TRUSH_CLEAR.Visible = True
                    Me.ContextMenuStrip = ctmLIBRARY

                Case Else
                    Me.ContextMenuStrip = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs when the tag tab switches between tree (index 0) and list (index 1). Each side restores
    ''' its saved view if one exists; otherwise it only sets the caption and leaves the board
    ''' cleared. cmdEXEC becomes a 表示 button only when there is something to show.
    ''' </summary>
    Private Sub tabTAG_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabTAG.SelectedIndexChanged
        Dim r As Boolean

        ClearDisp()

        Select Case Me.tabTAG.SelectedIndex
            Case 0
                'タグツリーを表示している

                Me.mnuDISP_ALBUM.Checked = False
                Me.mnuDISP_TAG.Checked = False
                Me.mnuDISP_KEYWORD.Checked = False
                Me.mnuDISP_TRUSH.Checked = False
                Me.mnuDISP_TAGTREE.Checked = True
                Me.mnuDISP_TAGLIST.Checked = False
                Me.mnuDISP_MINIALBUM.Checked = False


                '記録していればそれを表示


                r = LoadState(xbFindType.TagTree)
                If r = True Then
                    DisplayType = xbFindType.TagTree
                Else
                    SetFormText("【タグツリー】")
                End If

                ' Enabled only while a node in the tag tree is selected; otherwise the button is
                ' blanked and disabled, since there is no tag to display.
                If Me.trvTAGTREE.SelectedNode Is Nothing = False Then
                    Me.cmdEXEC.Enabled = True
                    Me.cmdEXEC.Text = "表示"
                    Me.cmdEXEC.ImageKey = "oparate-start"
                Else
                    Me.cmdEXEC.Enabled = False
                    Me.cmdEXEC.Text = ""
                    Me.cmdEXEC.ImageKey = ""
                End If
            Case 1
                'タグリストを表示している

                Me.mnuDISP_ALBUM.Checked = False
                Me.mnuDISP_TAG.Checked = False
                Me.mnuDISP_KEYWORD.Checked = False
                Me.mnuDISP_TRUSH.Checked = False
                Me.mnuDISP_TAGTREE.Checked = False
                Me.mnuDISP_TAGLIST.Checked = True
                Me.mnuDISP_MINIALBUM.Checked = False

                '記録していれば再表示
                r = LoadState(xbFindType.TagList)
                If r = True Then
                    DisplayType = xbFindType.TagList
                Else
                    SetFormText("【タグリスト】")
                End If

                ' For the tag list the test is whether ListBox1 has any items; an empty list
                ' leaves cmdEXEC disabled with no text or image.
                If ListBox1.Items.Count <> 0 Then
                    Me.cmdEXEC.Enabled = True
                    Me.cmdEXEC.Text = "表示"
                    Me.cmdEXEC.ImageKey = "oparate-start"
                Else
                    Me.cmdEXEC.Enabled = False
                    Me.cmdEXEC.Text = ""
                    Me.cmdEXEC.ImageKey = ""
                End If
        End Select

        '画面更新
        Me.pnlVIEWBOARD.Refresh()


    End Sub

    ''' <summary>
    ''' Rebuilds the album list from scratch: it deletes the saved Album and AlbumFile states, runs
    ''' SearchAlbum on the project folders and AlbumList, draws the results, and saves the Album
    ''' state. Of the list views in this class, only this one passes its Async argument on to
    ''' DispFindFile; the others always pass False.
    ''' </summary>
    Public Overrides Sub DispAlbum(Optional ByVal Async As Boolean = False)
        Dim r As Boolean
        Dim sb As New clsSearch
        Dim dsFile() As csFileInfo
        Dim uo As UserOptionInfo

        '選択
        tabLIBRARY.SelectedIndex = 0
        ' The tree is assumed to hold album, tag, queue and keyword at indexes 0 to 3. DispTag,
        ' DispQueue and DispKeyword select Nodes(1), Nodes(2) and Nodes(3) in the same way.
        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(0)

        'ファイル検索まで無効化
        Me.TabControl1.Enabled = False

        '「更新」ボタンを中止ボタンに変更
        Me.cmdEXEC.Text = "中断"
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-stop"

        DisableFilter()
        ClearFilter()

        'ファイル表示無効
        Me.DisplayType = xbFindType.None
        ClearDispFileInfo()
        ClearDisp()

        ' Both album states are dropped before searching, so a tree click made after this rebuild
        ' finds only the new list.
        DeleteState(xbFindType.Album)
        DeleteState(xbFindType.AlbumFile)

        With sb
            .ProjectConfigPath = CurrentProjectPath
            .LibraryPath = CurrentProjectLibraryFolder
            .LinkPath = CurrentProjectLinkFolder
            .FilterPath = CurrentProjectFilterFolder

            ' The search reads the form's AlbumList and is called with True.
            .AlbumList = AlbumList
        End With
        DisplayType = xbFindType.Album
        r = sb.SearchAlbum(True)

        ' Same success and failure handling as the trash search: the counts come from the array
        ' and DispFindFile, or both become zero with an empty repaint.
        If r = True Then

            'ファイル一覧を取得
            dsFile = sb.dsFileInfo

            'これらファイル数取得
            AllItemCount = dsFile.Count

            '線形検索無しで表示する
            DisplayItemCount = DispFindFile(xbFindType.Album, dsFile, uo, Async)

        Else
            AllItemCount = 0
            DisplayItemCount = 0
            Me.pnlVIEWBOARD.Refresh()
        End If

        '有効化
        Me.TabControl1.Enabled = True

        '「中止」ボタンを更新ボタンに変更
        Me.cmdEXEC.Text = "更新" 'action
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-start"

        Me.SetFormText("【アルバム】")

        PictureToolEnabledControl(False)
        SaveState(xbFindType.Album, Nothing)

        SetStatus("")

        ' Processing and Suspend are reset at the end of every Disp method here, so a stop request
        ' made during this run does not carry into the next one.
        Processing = False
        Suspend = False

    End Sub

    ''' <summary>
    ''' Shows the files of one album. If the album list is on screen, it is saved first so the tree
    ''' can return to it. A single albumid equality criterion with default sorting goes to FindFile.
    ''' Exceptions inside the Try are swallowed, so the cursor reset and the AlbumFile SaveState
    ''' after it run even if the search fails.
    ''' </summary>
    Public Overrides Sub DispAlbumFile(ByVal AlbumID As String, Optional ByVal Async As Boolean = False)

        '選択
        tabLIBRARY.SelectedIndex = 0
        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(0)

        '現在のビューが「アルバム」(ファイル一覧)ならアルバムファイルとして画面を保存する
        If DisplayType = xbFindType.Album Then
            SaveState(xbFindType.Album, Nothing)
        End If

        ' One condition: the field "albumid" equal to the given ID. FindFile receives it wrapped
        ' in a dsFindFileInfo together with the default sort.
        Dim Criteria(0) As dsMACriteria
        Criteria(0).TypeName = "albumid"
        Criteria(0).Value = AlbumID
        Criteria(0).Mark = "="

        Dim sfi As New dsFindFileInfo
        sfi.MACriteria = Criteria
        sfi.SortInfo = SortModules.GetDefaultSortInfo(True)

        '表示しているアルバムのファイル一覧ならば削除して再表示
        CurrentAlbumDirectoryName = AlbumID
        ' The album's display name is resolved from AlbumList for the caption;
        ' CurrentAlbumDirectoryName keeps the raw ID.
        CurrentAlbumName = GetAlbumName(CurrentProjectLibraryFolder, AlbumList, AlbumID)
        LastDispFilePath = ""
        ' The first AlbumInfo whose DirectoryName equals the ID supplies LastDispFilePath. If none
        ' matches, it stays an empty string.
        For Each AL As AlbumInfo In AlbumList
            If AL.DirectoryName = AlbumID Then
                LastDispFilePath = AL.LastDispFile
                Exit For
            End If
        Next
        DisplayType = xbFindType.AlbumFile

        ' The wait cursor is set outside the Try, and Cursors.Default is restored after the Catch,
        ' so an exception cannot leave the wait cursor showing.
        Me.Cursor = Cursors.WaitCursor
        Try

            DeleteState(xbFindType.AlbumFile)

            ClearDisp()

            '中間表示のため描画
            Me.pnlVIEWBOARD.Refresh()
            ' Repainting both panels after ClearDisp shows the emptied board before the possibly
            ' long FindFile call.
            Me.pnlOBJECT.Refresh()

            '処理中を示すためメニュー無効
            Me.cmdEXEC.Text = "中断"
            Me.cmdEXEC.Enabled = True
            Me.cmdEXEC.ImageKey = "oparate-stop"

            DisableFilter()
            ClearFilter()

            Call PictureToolEnabledControl(False)

            'ファイル一覧を取得し表示
            FindFile(xbFindType.AlbumFile, sfi, Async)

            'フィルタ
            ClearFilter()
            ' The filter set menus are enabled only once a file list is showing; the list views
            ' leave filtering disabled.
            Me.mnuFILTER_NONE.Enabled = True
            Me.mnuFILTER_SET1.Enabled = True
            Me.mnuFILTER_SET2.Enabled = True
            Me.mnuFILTER_SET3.Enabled = True

            '「中止」ボタンを更新ボタンに変更
            Me.cmdEXEC.Text = "更新"
            Me.cmdEXEC.Enabled = True
            Me.cmdEXEC.ImageKey = "oparate-start"

            'キャプション変更
            Me.SetFormText("【アルバム】  -  【" & CurrentAlbumName & "】")

            ' Picture tools and the parent button are enabled only after FindFile returns, since
            ' they act on pictures in the album file list.
            Call PictureToolEnabledControl(True)

            '上の階層に移動ボタンの有効化
            Me.tsbLOCATIONMOVE_PARENT.Enabled = True

            'フィルタが変わっていればチェックを外す
            SelectFilterRefresh()

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default

        '見出し、設定を保存
        SaveState(xbFindType.AlbumFile, Criteria)

        ' The status text is cleared and the run flags reset whether or not the Try block
        ' finished.
        SetStatus("")

        Processing = False
        Suspend = False

        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the tag list. It drops the saved Tag and TagFile states, runs SearchTag with the
    ''' project folders including the index folder plus TagList, draws the results synchronously
    ''' whatever Async is, and saves the Tag state.
    ''' </summary>
    Public Overrides Sub DispTag(Optional ByVal Async As Boolean = False)
        '全てのタグ一覧を表示する
        Dim r As Boolean
        Dim sb As New clsSearch
        Dim dsFile() As csFileInfo
        Dim uo As UserOptionInfo

        '選択
        tabLIBRARY.SelectedIndex = 0
        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(1)

        'アイテム検索まで無効化
        Me.TabControl1.Enabled = False

        '「更新」ボタンを中止ボタンに変更
        Me.cmdEXEC.Text = "中断"
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-stop"

        DisableFilter()
        ClearFilter()

        'ファイル表示無効
        Me.DisplayType = xbFindType.None
        ClearDispFileInfo()
        ClearDisp()

        DeleteState(xbFindType.Tag)
        DeleteState(xbFindType.TagFile)

        With sb
            .ProjectConfigPath = CurrentProjectPath
            .LibraryPath = CurrentProjectLibraryFolder
            .LinkPath = CurrentProjectLinkFolder
            .IndexPath = CurrentProjectIndexFolder
            .FilterPath = CurrentProjectFilterFolder

            .TagList = TagList
        End With
        DisplayType = xbFindType.Tag
        ' SearchTag takes no argument, unlike SearchAlbum(True).
        r = sb.SearchTag()

        If r = True Then
            'ファイル一覧を取得
            dsFile = sb.dsFileInfo

            'これらファイル数取得
            AllItemCount = dsFile.Count

            '線形検索無し
            DisplayItemCount = DispFindFile(xbFindType.Tag, dsFile, uo, False)

        Else
            AllItemCount = 0
            DisplayItemCount = 0
            Me.pnlVIEWBOARD.Refresh()
        End If

        '有効化
        Me.TabControl1.Enabled = True

        '「中止」ボタンを更新ボタンに変更
        Me.cmdEXEC.Text = "更新" 'action
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-start"

        Me.SetFormText("【タグ】")

        PictureToolEnabledControl(False)
        SaveState(xbFindType.Tag, Nothing)

        SetStatus("")

        Processing = False
        Suspend = False

        Me.pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Shows the files carrying one tag, with a single tag equality criterion and default sorting.
    ''' Unlike DispAlbumFile, SaveState and SetStatus are inside the Try here, so if FindFile
    ''' throws, the TagFile state is not saved.
    ''' </summary>
    Public Overrides Sub DispTagFile(ByVal TagName As String, Optional ByVal Async As Boolean = False)

        'タグツリーかタグリストから呼ばれる
        tabLIBRARY.SelectedIndex = 0
        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(1)

        '現在のビューが「タグ」(ファイル一覧)なら、そのタグでのファイル一覧として画面を保存する
        If DisplayType = xbFindType.Tag Then
            ' Saves the tag list before switching, so clicking the tag node later can restore the
            ' list.
            SaveState(xbFindType.Tag, Nothing)

        End If


        Dim Criteria(0) As dsMACriteria
        Criteria(0).TypeName = "tag"
        Criteria(0).Value = TagName
        Criteria(0).Mark = "="

        Dim sfi As New dsFindFileInfo
        sfi.MACriteria = Criteria
        sfi.SortInfo = SortModules.GetDefaultSortInfo(True)

        'テスト
        CurrentAlbumName = ""
        ' A tag file list spans albums, so the current album context is emptied.
        CurrentAlbumDirectoryName = ""

        DisplayType = xbFindType.TagFile

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Only the TagFile state is deleted; the Tag list state kept above survives.
            DeleteState(xbFindType.TagFile)

            ClearDisp()

            '中間表示のため描画
            Me.pnlVIEWBOARD.Refresh()
            Me.pnlOBJECT.Refresh()

            DisableFilter()
            ClearFilter()

            'ファイル一覧を取得し表示
            FindFile(xbFindType.TagFile, sfi, Async)

            '見出し変更
            Me.SetFormText("【タグ】  -  【" & Criteria(0).Value & "】")

            Me.cmdEXEC.Text = "更新"
            Me.cmdEXEC.Enabled = True
            Me.cmdEXEC.ImageKey = "oparate-start"
            PictureToolEnabledControl(True)
            Me.tsbLOCATIONMOVE_PARENT.Enabled = True


            'フィルタが変わっていればチェックを外す
            SelectFilterRefresh()

            SaveState(xbFindType.TagFile, Criteria)

            SetStatus("")

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default

        '実行終了
        Me.Processing = False
        Me.Suspend = False

        Me.pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds the queue list with SearchQueue over the project folders and QueueList. Unlike
    ''' DispAlbum and DispTag, it does not reset tabLIBRARY's selected tab before selecting
    ''' Nodes(2).
    ''' </summary>
    Public Overrides Sub DispQueue(Optional ByVal Async As Boolean = False)
        'アルバムキューの中のアルバムを表示

        Dim r As Boolean
        Dim sb As New clsSearch
        Dim dsFile() As csFileInfo
        Dim uo As UserOptionInfo

        'ツリーに同期
        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(2)

        'ファイル検索まで無効化
        Me.TabControl1.Enabled = False

        '処理中を示すためメニュー無効
        Me.cmdEXEC.Text = "中断"
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-stop"


        DisableFilter()
        ClearFilter()

        'ファイル表示無効
        Me.DisplayType = xbFindType.None
        ClearDispFileInfo()
        ClearDisp()

        DeleteState(xbFindType.Queue)
        DeleteState(xbFindType.QueueFile)

        With sb
            .ProjectConfigPath = CurrentProjectPath
            .LibraryPath = CurrentProjectLibraryFolder
            .LinkPath = CurrentProjectLinkFolder
            .IndexPath = CurrentProjectIndexFolder
            .FilterPath = CurrentProjectFilterFolder

            .QueueList = QueueList
        End With
        DisplayType = xbFindType.Queue
        ' The search result decides between drawing the returned files and showing an empty board
        ' with both counts at zero.
        r = sb.SearchQueue()

        If r = True Then
            'ファイル一覧を取得
            dsFile = sb.dsFileInfo

            'これらファイル数取得
            AllItemCount = dsFile.Count

            '線形検索無しで表示する
            DisplayItemCount = DispFindFile(xbFindType.Queue, dsFile, uo, False)

        Else
            AllItemCount = 0
            DisplayItemCount = 0
            Me.pnlVIEWBOARD.Refresh()
        End If

        '有効化
        Me.TabControl1.Enabled = True

        '「中止」ボタンを更新ボタンに変更
        Me.cmdEXEC.Text = "更新"
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-start"

        Me.SetFormText("【キュー】")

        PictureToolEnabledControl(False)

        SaveState(xbFindType.Queue, Nothing)

        SetStatus("")

        Processing = False
        Suspend = False

        Me.pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Shows the albums registered in one queue. Criteria is passed to FindFile directly rather
    ''' than wrapped in a dsFindFileInfo, so no sort info is set in this method. The caption shows
    ''' the queue name looked up from the ID with GetQueueName.
    ''' </summary>
    Public Overrides Sub DispQueueFile(ByVal QueueID As String, Optional ByVal Async As Boolean = False)
        'キューディレクトリに登録されたアルバム一覧

        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(2)

        '現在のビューが「キュー」(ファイル一覧)ならファイル一覧として画面を保存する
        If DisplayType = xbFindType.Queue Then
            SaveState(xbFindType.Queue, Nothing)
        End If


        Dim Criteria(0) As dsMACriteria
        Criteria(0).TypeName = "queue"
        Criteria(0).Value = QueueID
        Criteria(0).Mark = "="

        'テストのため----------------
        CurrentAlbumName = ""
        CurrentAlbumDirectoryName = ""

        DisplayType = xbFindType.QueueFile

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Processing is set True only here, inside the Try, and is cleared after the Catch
            ' along with Suspend.
            Processing = True

            DeleteState(xbFindType.QueueFile)

            ClearDisp()

            '中間表示のため描画
            Me.pnlVIEWBOARD.Refresh()
            Me.pnlOBJECT.Refresh()

            'ファイル一覧を取得し表示
            FindFile(xbFindType.QueueFile, Criteria, Async)

            'キャプションを変える
            Me.SetFormText("【キュー】  -  【" & CoreModules.GetQueueName(Criteria(0).Value, QueueList) & "】")
            ' After FindFile, the button returns to 更新 and picture tools and the parent button are
            ' enabled; SaveState is skipped if an exception was swallowed.
            Me.cmdEXEC.Text = "更新"
            Me.cmdEXEC.Enabled = True
            Me.cmdEXEC.ImageKey = "oparate-start"
            PictureToolEnabledControl(True)
            tsbLOCATIONMOVE_PARENT.Enabled = True

            SaveState(xbFindType.QueueFile, Criteria)

            SetStatus("")

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default

        Me.Processing = False
        Me.Suspend = False

        Me.pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds the keyword list with SearchKeyword and KeywordList, drawing synchronously and
    ''' saving the Keyword state. It follows the same sequence as DispQueue.
    ''' </summary>
    Public Overrides Sub DispKeyword(Optional ByVal Async As Boolean = False)
        'キーワードに登録されたキーワードを表示

        Dim r As Boolean
        Dim sb As New clsSearch
        Dim dsFile() As csFileInfo
        Dim uo As UserOptionInfo

        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(3)

        'ファイル検索まで無効化
        Me.TabControl1.Enabled = False

        '処理中を示すためメニュー無効
        Me.cmdEXEC.Text = "中断"
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-stop"

        DisableFilter()
        ClearFilter()

        'ファイル表示無効
        DisplayType = xbFindType.None
        ClearDispFileInfo()
        ClearDisp()

        DeleteState(xbFindType.Keyword)
        DeleteState(xbFindType.KeywordFile)

        With sb
            .ProjectConfigPath = CurrentProjectPath
            .LibraryPath = CurrentProjectLibraryFolder
            .LinkPath = CurrentProjectLinkFolder
            .IndexPath = CurrentProjectIndexFolder
            .FilterPath = CurrentProjectFilterFolder

            .KeywordList = KeywordList '2006.05.25追加
        End With
        DisplayType = xbFindType.Keyword
        r = sb.SearchKeyword()

        If r = True Then
            'ファイル一覧を取得
            dsFile = sb.dsFileInfo

            'これらファイル数取得
            AllItemCount = dsFile.Count

            '線形検索無しで表示する
            DisplayItemCount = DispFindFile(xbFindType.Keyword, dsFile, uo, False)

        Else
            AllItemCount = 0
            DisplayItemCount = 0
            Me.pnlVIEWBOARD.Refresh()
        End If

        '有効化
        TabControl1.Enabled = True

        '「中止」ボタンを更新ボタンに変更
        Me.cmdEXEC.Text = "更新"
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-start"

        Me.SetFormText("【キーワード】")

        PictureToolEnabledControl(False)

        SaveState(xbFindType.Keyword, Nothing)

        SetStatus("")

        Processing = False
        Suspend = False

        Me.pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Shows the files for one keyword. This method has no Try and no wait cursor. The caption
    ''' changes only when FindFile returns True, while the button, picture tools, parent button and
    ''' KeywordFile state are set regardless of the result.
    ''' </summary>
    Public Overrides Sub DispKeywordFile(ByVal Keyword As String, Optional ByVal Async As Boolean = False)
        'キーワードに登録された一つのキーワードのファイル一覧

        trvLIBRARY.SelectedNode = trvLIBRARY.Nodes(3)

        '現在のビューが「キーワード」(ファイル一覧)ならファイル一覧として画面を保存する
        If DisplayType = xbFindType.Keyword Then
            ' Saving the keyword list here lets the tree's keyword node restore it after the user
            ' leaves this file list.
            SaveState(xbFindType.Keyword, Nothing)
        End If


        CurrentAlbumName = ""
        CurrentAlbumDirectoryName = ""
        DisplayType = xbFindType.KeywordFile

        ' A single keyword equality condition, passed to FindFile as the array itself, as
        ' DispQueueFile does.
        Dim Criteria(0) As dsMACriteria
        Criteria(0).TypeName = "keyword"
        Criteria(0).Value = Keyword
        Criteria(0).Mark = "="

        '検索成功
        If FindFile(xbFindType.KeywordFile, Criteria, Async) = True Then
            Me.SetFormText("【キーワード】  -  【" & Criteria(0).Value & "】")
        End If

        ' These run even after a failed FindFile, so the parent button and saved state always
        ' describe a KeywordFile view.
        Me.cmdEXEC.Text = "更新"
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.ImageKey = "oparate-start"
        PictureToolEnabledControl(True)
        tsbLOCATIONMOVE_PARENT.Enabled = True

        SaveState( _
            xbFindType.KeywordFile, Criteria)

        SetStatus("")

        Processing = False
        Suspend = False

        Me.pnlVIEWBOARD.Refresh()

    End Sub


#End Region

#Region "イベント"

    Private Sub pnlVIEWBOARD_MouseClick( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs _
            ) Handles pnlVIEWBOARD.MouseClick

        ' Clicks, presses and moves on the board are passed to the shared PCL handlers. Only a
        ' move also closes the preview. A right click is left to the menu its press set up:
        ' Windows raises no click under the menu, Mono does, and the click would toggle off the
        ' picture SetContext has just selected.
        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        PCL_MouseClick(sender, e)
    End Sub

    ''' <summary>
    ''' A press goes to the shared PCL_MouseDown handler for every button, including the right
    ''' button, whose click is ignored above.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseDown( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs _
            ) Handles pnlVIEWBOARD.MouseDown

        PCL_MouseDown(sender, e)
    End Sub

    ''' <summary>
    ''' Each move is first handled by PCL_MouseMove, then any split panel is disposed, then the mini
    ''' slide preview is handled. Finally the board takes focus so key handling keeps working.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseMove( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs _
            ) Handles pnlVIEWBOARD.MouseMove

        '選択
        PCL_MouseMove(sender, e)

        ' Called on every move, so the split panel never outlives pointer motion on the board.
        SplitPanelDispose()

        'ビュワー使用中ならミニスライドを破棄
        If MiniSlideViewUse = True AndAlso (IsNothing(nl) OrElse Not nl.Bounds.Contains(e.Location)) Then
            ' A move off the mini slide preview closes it; a move over it belongs to the preview
            ' (Mono also sends one to the board when the preview appears under the pointer). Only
            ' the album and tag list views restart the hold timer. mt records the start as
            ' Environment.TickCount, which counts milliseconds.
            MiniSlideViewDispose()

            'アルバムもしくはタグならば、一定時間まずラフな表示を行う
            If Me.DisplayType = xbFindType.Album OrElse Me.DisplayType = xbFindType.Tag Then

                'ミニスライド表示
                mt = Environment.TickCount
                Me.timVBHold.Enabled = True
            End If
        End If


        'フォーカスが設定されないことへの対策(KeyPress関連のため-->変更したことによる)
        pnlVIEWBOARD.Select()
    End Sub


#End Region

#Region "ミニスライド処理"
    ''' <summary>
    ''' Stops the hold timer first, even when no preview exists, so a pending hold cannot fire after
    ''' the preview is gone. Each move off it calls this, so when nl is already Nothing it only
    ''' stops the timer. The control is removed from pnlVIEWBOARD before it is disposed, and nl is
    ''' set to Nothing so the next call skips this block. sa.DisposeSettings is called only while nl
    ''' exists.
    ''' </summary>
    Private Sub MiniSlideViewDispose()
        Me.timVBHold.Enabled = False
        If IsNothing(nl) = False Then
            sa.DisposeSettings()
            pnlVIEWBOARD.Controls.Remove(nl)
            nl.Dispose()
            nl = Nothing
        End If
    End Sub
#End Region

End Class
