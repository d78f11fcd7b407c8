' Handles the main window's double-click, selection, tag-tree and view-board events. A
' double-click on the view board or list finds the clicked item's index in dsCurrentBmp. Then, by
' DisplayMode and DisplayType, it opens an album, tag, queue, keyword or trash list, selects a
' folder in a tree, or opens the picture. Select-all and reset keep the items' Checked flags,
' lsvMAIN's selection, SelectedItem and SelectedItemCount in step before repainting pnlVIEWBOARD.
' The tag tree loads root tags from tag.xif and fills a node's children on selection by searching
' with every tag on the path from that node to the root. SetViewBoard copies the project's display
' settings into the current ones, and can override the board bitmap with a user file for a mini
' album.
#Region "Option"
Option Explicit On 
Option Strict On
#End Region

#Region "Imports"
Imports System.IO                                       'FileStream, StreamWriter, StreamReader のため
Imports System.IO.Directory                             'GetDirectories のため
Imports System.IO.File                                  ' WriteAllTextのため
Imports System.Drawing.Imaging
Imports System.Xml
Imports System.Data.OleDb
Imports System.Threading                                'Thread のため
Imports Microsoft.Win32                                 'Registryのため
Imports csCore
Imports csCore.Forms
Imports csCore.Lib.Extend
Imports csCore.CoreModules
Imports csCore.CatalogModules
Imports csCore.TreeViewModules
Imports csCore.ImageModules
Imports csCore.ListViewModules
Imports csCore.IOModules
Imports csCore.WindowModules
#End Region

Partial Public Class XB
    Inherits csXBForm

#Region "メニュー処理"
#Region "プレビューウィンドウ"
    ''' <summary>
    ''' Finds which dsCurrentBmp item was double-clicked, then acts on it by DisplayMode. In Library
    ''' mode the current DisplayType decides whether to open a deeper list or the picture; in
    ''' Explorer mode a folder item selects its tree node. In thumbnail view the item is hit-tested
    ''' from e against hasBmpRect. In tile and detail views the caller passes the item's index as
    ''' sender, so sender must convert with CInt.
    ''' </summary>
    Private Sub PCL_MouseDoubleClick(Optional ByVal sender As System.Object = Nothing, Optional ByVal e As System.Windows.Forms.MouseEventArgs = Nothing)
        'プレビューウィンドウクリア用変数の初期化
        ViewBoardClickedPoint.X = -1
        ViewBoardClickedPoint.Y = -1
        Dim intIndex As Integer

        ' Each Library branch that switches the view resumes layout before doing so, as does the
        ' outside-program branch; OpenPictureView resumes it at its end. The Explorer branch resumes
        ' at its end, and each early exit resumes before leaving.
        Me.SuspendLayout()
        Select Case Me.DisplayMode
            Case xbDisplayMode.Library
                '■ライブラリ
                '--------------------------------------------------------------------------------------------------------------------------
                Select Case Me.CurrentViewStyle
                    Case xbViewStyle.xb_thumbnail
                        'プレビューボード描画からのイベント
                        intIndex = GetClickablePictureIndex(Me.hasBmpRect, e)
                        ' -1 means the point hit no picture rectangle, so the double-click is
                        ' ignored once layout is resumed.
                        If intIndex = -1 Then
                            Me.ResumeLayout()
                            Exit Sub
                        End If
                    Case xbViewStyle.win_tile
                        'リスト表示からのイベント
                        intIndex = CInt(sender)
                        ' Only the upper bound is checked: with 5 items the last index is 4, so an
                        ' index of 5 ends the handler.
                        If intIndex > Me.dsCurrentBmp.Count - 1 Then
                            Me.ResumeLayout()
                            Exit Sub
                        End If

                    Case xbViewStyle.win_detail
                        '詳細表示からのイベント
                        intIndex = CInt(sender)
                        If intIndex > Me.dsCurrentBmp.Count - 1 Then
                            Me.ResumeLayout()
                            Exit Sub
                        End If
                End Select

                ' Each branch that opens a deeper list clears the clicked item's Checked and
                ' HighLight flags first and passes LoadAsync through unchanged to its Disp call.
                If Me.DisplayType = xbFindType.Album Then
                    '■現在、アルバム表示中 => アルバム表示状態をセーブ＆ビュー切替え
                    '===============================================================
                    '編集中データを切り替えているため、後でフォームを更新するときのために変数の値を保存しておく
                    Me.ResumeLayout()

                    'ビューからチェックON表示を消去する
                    Me.dsCurrentBmp(intIndex).Checked = False
                    Me.dsCurrentBmp(intIndex).HighLight = False

                    ' The album name and id become the form's current album before the state is
                    ' saved, and DispAlbumFile is given the same AlbumId.
                    Me.CurrentAlbumName = Me.dsCurrentBmp(intIndex).FileInfo.AlbumName
                    Me.CurrentAlbumDirectoryName = Me.dsCurrentBmp(intIndex).FileInfo.AlbumId

                    '検索条件を保存
                    SaveState(xbFindType.Album, Nothing)
                    'アルバムフォルダ内のファイルリストに切り替え
                    DispAlbumFile(Me.dsCurrentBmp(intIndex).FileInfo.AlbumId, Me.LoadAsync)

                ElseIf Me.DisplayType = xbFindType.Tag Then
                    '■現在、タグツリー表示中 => タグツリー表示保存＆ビュー切替え
                    '------------------------------------------------------------------------------------
                    '編集中データを切り替えているため、後でフォームを更新するときのために変数の値を保存しておく
                    Me.ResumeLayout()

                    'ビューからチェックON表示を消去する
                    Me.dsCurrentBmp(intIndex).Checked = False
                    ' Tag and keyword items are identified by their Text, while album and queue
                    ' items pass FileInfo.AlbumId.
                    Me.dsCurrentBmp(intIndex).HighLight = False

                    'タグのファイルリストに切り替え
                    DispTagFile(Me.dsCurrentBmp(intIndex).Text, Me.LoadAsync)

                ElseIf Me.DisplayType = xbFindType.Queue Then
                    '■現在、キュー表示中 => キュー表示保存＆ビュー切替え
                    '------------------------------------------------------------------------------------
                    '編集中データを切り替えているため、後でフォームを更新するときのために変数の値を保存しておく
                    Me.ResumeLayout()

                    'ビューからチェックON表示を消去する
                    Me.dsCurrentBmp(intIndex).Checked = False
                    Me.dsCurrentBmp(intIndex).HighLight = False

                    'キューのファイルリストに切り替え
                    DispQueueFile(dsCurrentBmp(intIndex).FileInfo.AlbumId, Me.LoadAsync)
                ElseIf Me.DisplayType = xbFindType.Keyword Then
                    '■現在、キーワード表示中 => キーワード表示保存＆ビュー切替え
                    '------------------------------------------------------------------------------------
                    '編集中データを切り替えているため、後でフォームを更新するときのために変数の値を保存しておく
                    Me.ResumeLayout()

                    'ビューからチェックON表示を消去する
                    Me.dsCurrentBmp(intIndex).Checked = False
                    Me.dsCurrentBmp(intIndex).HighLight = False

                    'キーワードのファイルリストに切り替え
                    DispKeywordFile(Me.dsCurrentBmp(intIndex).Text, Me.LoadAsync)

                ElseIf Me.DisplayType = xbFindType.Trush Then
                    '■現在、ゴミ箱サブ表示中 => ゴミ箱表示＆ビュー切替え
                    '------------------------------------------------------------------------------------
                    '編集中データを切り替えているため、後でフォームを更新するときのために変数の値を保存しておく
                    Me.ResumeLayout()
                    ' The trash branch runs its search inside this handler. The tab control is
                    ' locked and cmdEXEC becomes a stop button while it runs, and both are
                    ' restored afterwards whether or not the search found anything.
                    Me.TabControl1.Enabled = False

                    Me.cmdEXEC.Text = "処理を中断"
                    Me.cmdEXEC.Enabled = True
                    Me.cmdEXEC.ImageKey = "oparate-stop"

                    'タグ検索中は、DisplayTypeにフラグを置きdispFileInfoRenew関数で処理中断してもらう
                    Me.DisplayType = xbFindType.None
                    Me.ClearDispFileInfo()

                    '検索結果の前にある、検索条件をDBから削除する
                    DeleteState(xbFindType.TrushSub)
                    ' Saved states for this trash level and the one below it are removed; the new
                    ' result is saved under TrushSub at the end.
                    DeleteState(xbFindType.TrushFile)

                    ' The clicked album's text is read before the search and display run and is
                    ' used afterwards for the title, e.g. 【ゴミ箱】  -  【Holiday】 for an item titled
                    ' Holiday.
                    Dim strAlbumName As String = Me.dsCurrentBmp(intIndex).Text

                    ' A fresh clsSearch is given the project's config, library, index, filter and
                    ' trash paths. After a successful search its dsFileInfo holds the hits.
                    Dim SearchObj As New clsSearch
                    SearchObj.ProjectConfigPath = Me.CurrentProjectPath
                    SearchObj.LibraryPath = Me.CurrentProjectLibraryFolder
                    SearchObj.IndexPath = Me.CurrentProjectIndexFolder
                    SearchObj.FilterPath = Me.CurrentProjectFilterFolder
                    SearchObj.TrushPath = Me.CurrentProjectTrushFolder

                    ' DisplayType moves from None to TrushSub only once the search object is
                    ' ready, so the results are shown and saved as TrushSub.
                    Me.DisplayType = xbFindType.TrushSub
                    If SearchObj.SearchTrushSub(Me.dsCurrentBmp(intIndex).FileInfo.AlbumId) Then
                        Dim dsFileInfo As csFileInfo() = SearchObj.dsFileInfo

                        ' AllItemCount is the number of hits, while DisplayItemCount is whatever
                        ' DispFindFile reports it displayed.
                        Me.AllItemCount = dsFileInfo.Count
                        Me.DisplayItemCount = Me.DispFindFile(xbFindType.TrushSub, dsFileInfo, Nothing, False)
                        Me.SetFormText("【ゴミ箱】  -  【" & strAlbumName & "】")
                    Else
                        ' With no hits both counts are zeroed and the board is repainted.
                        Me.AllItemCount = 0
                        Me.DisplayItemCount = 0

                        Me.pnlVIEWBOARD.Refresh()
                    End If

                    Me.TabControl1.Enabled = True

                    Me.cmdEXEC.Text = "更新"
                    Me.cmdEXEC.Enabled = True
                    Me.cmdEXEC.ImageKey = "oparate-start"

                    SetStatus("")

                    ' The state is saved only after the display has been rebuilt.
                    SaveState(xbFindType.TrushSub, Nothing)

                ElseIf Me.DisplayType = xbFindType.TrushSub Then
                    '■現在、ゴミ箱アルバム内ファイル表示中 => 画像イメージ表示
                    '------------------------------------------------------------------------------------
                    '編集中データを切り替えているため、後でフォームを更新するときのために変数の値を保存しておく
                    Me.ResumeLayout()
                    ' Same sequence as the trash branch, one level deeper. It lists the files of
                    ' the clicked trash album, keyed by its FileInfo.Option and AlbumId.
                    Me.TabControl1.Enabled = False

                    Me.cmdEXEC.Text = "中断"
                    Me.cmdEXEC.Enabled = True
                    Me.cmdEXEC.ImageKey = "oparate-stop"

                    'タグ検索中は、DisplayTypeにフラグを置きdispFileInfoRenew関数で処理中断してもらう
                    Me.DisplayType = xbFindType.None
                    Me.ClearDispFileInfo()

                    '検索結果の前にある、検索条件をDBから削除する
                    DeleteState(xbFindType.TrushFile)

                    Dim SearchObj As New clsSearch
                    SearchObj.ProjectConfigPath = Me.CurrentProjectPath
                    SearchObj.LibraryPath = Me.CurrentProjectLibraryFolder
                    SearchObj.IndexPath = Me.CurrentProjectIndexFolder
                    SearchObj.FilterPath = Me.CurrentProjectFilterFolder
                    SearchObj.TrushPath = Me.CurrentProjectTrushFolder

                    ' Only this level hands the form's AlbumList to the search. The window title
                    ' is left as the trash-album level set it.
                    SearchObj.AlbumList = AlbumList

                    Me.DisplayType = xbFindType.TrushFile
                    If SearchObj.SearchTrushSubFile(Me.dsCurrentBmp(intIndex).FileInfo.Option, Me.dsCurrentBmp(intIndex).FileInfo.AlbumId) Then
                        Dim dsFileInfo As csFileInfo() = SearchObj.dsFileInfo

                        Me.AllItemCount = dsFileInfo.Count
                        Me.DisplayItemCount = Me.DispFindFile(xbFindType.TrushFile, dsFileInfo, Nothing, False)
                    Else
                        Me.AllItemCount = 0
                        Me.DisplayItemCount = 0

                        Me.pnlVIEWBOARD.Refresh()
                    End If

                    Me.TabControl1.Enabled = True

                    Me.cmdEXEC.Text = "更新"
                    Me.cmdEXEC.Enabled = True
                    Me.cmdEXEC.ImageKey = "oparate-start"

                    SetStatus("")

                    SaveState(xbFindType.TrushFile, Nothing)

                Else
                    '■画像イメージ表示
                    '------------------------------------------------------------------------------------
                    Dim CurrentString As String = ReadConfig(Me.CurrentProjectPath, "Open App Option")
                    ' Open App Option chooses how any other item opens. Under "2" the item goes to
                    ' the program named by Open App 2 Path even if it is a folder. Every other
                    ' value, including empty, handles folders by tree navigation and files with
                    ' OpenPictureView.
                    If CurrentString = "1" OrElse CurrentString = "" Then
                        If Me.dsCurrentBmp(intIndex).FileInfo.InfoType = csFileInfoType.WinFolder Then
                            ' A folder item is matched by its last path segment against the
                            ' children of the selected trvEXPLORER node. The matching node is
                            ' selected and expanded; if none matches, nothing happens.
                            For Each treeNodeFolder As csTreeNode In Me.trvEXPLORER.SelectedNode.Nodes
                                '最小のディレクトリ名を取得
                                Dim FolderPath As String = Me.dsCurrentBmp(intIndex).FolderPath
                                ' Mid from one past the last separator keeps the last segment. For
                                ' C:\pics\cats the last separator is at position 8, so Mid starts
                                ' at 9 and yields cats. With no separator, InStrRev gives 0 and
                                ' the whole path is kept.
                                FolderPath = Mid(FolderPath, InStrRev(FolderPath, IO.Path.DirectorySeparatorChar) + 1)
                                If treeNodeFolder.Text = FolderPath Then
                                    '検索結果にフォルダが存在する場合
                                    Me.Cursor = Cursors.WaitCursor
                                    Me.trvEXPLORER.SelectedNode = treeNodeFolder
                                    Me.trvEXPLORER.SelectedNode.Expand()
                                    Me.Cursor = Cursors.Default
                                    Exit For
                                End If
                            Next
                        Else

                            Me.OpenPictureView(intIndex)

                        End If
                    ElseIf CurrentString = "2" Then
                        Me.ResumeLayout()
                        OpenPictureProgramView(ReadConfig(Me.CurrentProjectPath, "Open App 2 Path"), intIndex, False)
                    Else
                        ' Repeats the "1" handling for any setting value other than "1", empty or
                        ' "2".
                        If Me.dsCurrentBmp(intIndex).FileInfo.InfoType = csFileInfoType.WinFolder Then
                            For Each treeNodeFolder As csTreeNode In Me.trvEXPLORER.SelectedNode.Nodes
                                '最小のディレクトリ名を取得
                                Dim FolderPath As String = Me.dsCurrentBmp(intIndex).FolderPath
                                FolderPath = Mid(FolderPath, InStrRev(FolderPath, IO.Path.DirectorySeparatorChar) + 1)
                                If treeNodeFolder.Text = FolderPath Then
                                    '検索結果にフォルダが存在する場合
                                    Me.Cursor = Cursors.WaitCursor
                                    Me.trvEXPLORER.SelectedNode = treeNodeFolder
                                    Me.trvEXPLORER.SelectedNode.Expand()
                                    Me.Cursor = Cursors.Default
                                    Exit For
                                End If
                            Next
                        Else

                            Me.OpenPictureView(intIndex)

                        End If
                    End If
                End If
            ' Explorer mode finds the index the same way. Only folder items act here, by selecting
            ' the matching child of TreeView1's selected node; WinFile items take no tree action.
            Case xbDisplayMode.Explorer
                Select Case Me.CurrentViewStyle
                    Case xbViewStyle.xb_thumbnail
                        'プレビューボード描画からのイベント
                        intIndex = GetClickablePictureIndex(Me.hasBmpRect, e)
                        If intIndex = -1 Then
                            Me.ResumeLayout()
                            Exit Sub
                        End If
                    Case xbViewStyle.win_tile
                        'リスト表示からのイベント
                        intIndex = CInt(sender)
                        If intIndex > Me.dsCurrentBmp.Count - 1 Then
                            Me.ResumeLayout()
                            Exit Sub
                        End If

                    Case xbViewStyle.win_detail
                        '詳細表示からのイベント
                        intIndex = CInt(sender)
                        If intIndex > Me.dsCurrentBmp.Count - 1 Then
                            Me.ResumeLayout()
                            Exit Sub
                        End If
                End Select
                ' The board's own layout is suspended around the tree change too, and both layouts
                ' are resumed before focus moves.
                Me.pnlVIEWBOARD.SuspendLayout()

                '■エクスプローラ
                Select Case Me.dsCurrentBmp(intIndex).FileInfo.InfoType
                    Case csFileInfoType.WinFolder
                        For Each treeNodeFolder As csTreeNode In Me.TreeView1.SelectedNode.Nodes
                            '最小のディレクトリ名を取得
                            Dim FolderPath As String = Me.dsCurrentBmp(intIndex).FolderPath
                            FolderPath = Mid(FolderPath, InStrRev(FolderPath, IO.Path.DirectorySeparatorChar) + 1)
                            If treeNodeFolder.Text = FolderPath Then
                                '検索結果にフォルダが存在する場合
                                Me.Cursor = Cursors.WaitCursor
                                Me.TreeView1.SelectedNode = treeNodeFolder
                                Me.TreeView1.SelectedNode.Expand()
                                Me.Cursor = Cursors.Default
                                Exit For
                            End If
                        Next
                    Case csFileInfoType.WinFile
                End Select
                Me.pnlVIEWBOARD.ResumeLayout()
                ' After the layout resumes, every Explorer double-click that got this far, folder
                ' or file, makes PictureView the active control and starts its timActivateTimer.
                Me.ResumeLayout()

                '画像を別ウィンドウに
                Me.ActiveControl = Me.PictureView
                Me.PictureView.timActivateTimer.Enabled = True

        End Select

    End Sub

    ''' <summary>
    ''' Select-all command. When FileSelectOption is "1" it clears the selection instead. Otherwise
    ''' it first empties SelectedItem and SelectedItemCount. In Album, Tag and Keyword lists it
    ''' stops there, clears the info panel and leaves nothing selected. In other lists it checks
    ''' every named item and shows combined values in the info panel.
    ''' </summary>
    Private Sub SelectedItemAllSet()
        If FileSelectOption = "1" Then
            Me.SelectedItemReset()
            Exit Sub
        End If

        SelectedItemCount = 0
        SelectedItem = New Hashtable
        SetStatus("")

        If Me.DisplayType = xbFindType.Album Then
            Call ClearDispFileInfo()
            Exit Sub
        End If
        If Me.DisplayType = xbFindType.Tag Then
            Call ClearDispFileInfo()
            Exit Sub
        End If
        If Me.DisplayType = xbFindType.Keyword Then
            Call ClearDispFileInfo()
            Exit Sub
        End If

        ' A list that was never loaded leaves the selection empty.
        If IsNothing(Me.dsCurrentBmp) Then Exit Sub

        Dim intCounter As Integer
        For intCounter = 0 To Me.lsvMAIN.Items.Count - 1
            Me.lsvMAIN.Items(intCounter).Selected = True
        Next

        ' The selection is rebuilt from zero after the list items are selected. SelectedItem is
        ' keyed by the item's index in dsCurrentBmp and holds its FileInfo.
        SelectedItemCount = 0
        SelectedItem = New Hashtable
        For intCounter = 0 To Me.dsCurrentBmp.Count - 1
            ' Items with no file name are neither checked nor counted; Len returns 0 for Nothing
            ' as well. So 10 items, 2 of them unnamed, give SelectedItemCount 8.
            If Len(Me.dsCurrentBmp(intCounter).FileName) <> 0 Then
                Me.dsCurrentBmp(intCounter).Checked = True
                SelectedItemCount += 1
                SelectedItem.Add(intCounter, Me.dsCurrentBmp(intCounter).FileInfo)
            End If
        Next

        ' SelectStackSave(True) records the new selection before the info panel is rebuilt.
        SelectStackSave(True)
        SetStatus("")

        ' The tag, keyword and hidden controls stay editable for the whole batch, while the
        ' per-file apply and back buttons are disabled.
        Me.cobDISPFILETAG.Enabled = True
        Me.lstDISPFILETAG.Enabled = True
        Me.cobDISPFILEKEYWORD.Enabled = True
        Me.chkDISPFILEHIDDEN.Enabled = True
        Me.cmdDISPFILEEXEC.Enabled = False
        Me.cmdDISPFILEBACK.Enabled = False

        Me.lblDISPALBUMNAME.Text = "(複数の値)"
        ' The file-name label shows the count, e.g. (8個のファイル). Every other property shows (複数の値),
        ' and the hidden check box becomes indeterminate.
        Me.lblDISPFILENAME.Text = "(" & SelectedItemCount & "個のファイル)"
        Me.lblDISPFILEEXT.Text = "(複数の値)"
        Me.lblDISPFILESIZE.Text = "(複数の値)"
        Me.lblDISPFILEHASH.Text = "(複数の値)"
        Me.lblDISPFILEWIDTH.Text = "(複数の値)"
        Me.lblDISPFILEHEIGHT.Text = "(複数の値)"
        Me.lblDISPFILECRTYMD.Text = "(複数の値)"
        Me.lblDISPFILEUPDYMD.Text = "(複数の値)"
        Me.lblDISPFILELOADYMD.Text = "(複数の値)"
        Me.cobDISPFILETAG.Text = ""
        Me.lstDISPFILETAG.Items.Clear()
        Me.cobDISPFILEKEYWORD.Text = ""
        Me.chkDISPFILEHIDDEN.CheckState = CheckState.Indeterminate

        ' MultiTagGet and MultiKeyWordGet run after the tag list and keyword box are emptied, so
        ' they fill them for the whole selection.
        MultiTagGet()
        MultiKeyWordGet()

        If SelectedItemCount > 0 Then
            ' With exactly one checked item, the panel shows that file's own info, found by
            ' scanning for the checked item; with none, the panel is cleared.
            If SelectedItemCount = 1 Then
                For intCounter = 0 To Me.dsCurrentBmp.Count - 1
                    If Me.dsCurrentBmp(intCounter).Checked Then
                        LoadDispFileInfo(Me.dsCurrentBmp(intCounter).FileInfo)
                    End If
                Next
            End If
        Else
            Call ClearDispFileInfo()
        End If

        Me.pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Clears every selection marker together: each dsCurrentBmp item's Checked flag, lsvMAIN's
    ''' selection, SelectedItem and SelectedItemCount, plus the status text and info panel. A
    ''' missing or empty dsCurrentBmp is accepted. StackSave=False skips recording the cleared
    ''' selection, and AutoRefresh=False leaves repainting to the caller.
    ''' </summary>
    Private Sub SelectedItemReset(Optional ByVal AutoRefresh As Boolean = True, Optional ByVal StackSave As Boolean = True)
        If Not IsNothing(Me.dsCurrentBmp) Then
            If Me.dsCurrentBmp.Count <> 0 Then
                Dim intCounter As Integer
                For intCounter = 0 To Me.dsCurrentBmp.Count - 1
                    Me.dsCurrentBmp(intCounter).Checked = False
                Next
            End If
        End If

        If Me.lsvMAIN.Items.Count <> 0 Then
            Dim intCounter As Integer
            For intCounter = 0 To Me.lsvMAIN.Items.Count - 1
                Me.lsvMAIN.Items(intCounter).Selected = False
            Next
        End If

        SelectedItem = New Hashtable
        SelectedItemCount = 0

        If StackSave Then SelectStackSave(True)
        Me.SetStatus("")
        Call ClearDispFileInfo()
        If AutoRefresh Then
            Me.pnlVIEWBOARD.Refresh()
        End If
    End Sub

#End Region

#Region "タグツリービュー"
    ''' <summary>
    ''' Resets the tag tree to its root level. cmdEXEC is blanked and disabled until a tag is
    ''' selected again, the saved TagTreeFile and TagTree states are removed, and the view is
    ''' cleared and repainted. The roots are then reloaded from tag.xif.
    ''' </summary>
    Private Sub cmdTAGTREECLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTAGTREECLEAR.Click
        '検索ボタンを使用不可にする
        Me.cmdEXEC.Enabled = False
        Me.cmdEXEC.Text = ""
        cmdEXEC.ImageKey = ""

        DeleteState(xbFindType.TagTreeFile)
        DeleteState(xbFindType.TagTree)

        'ビューの内容を消す
        Me.ClearDisp()

        Me.pnlVIEWBOARD.Refresh()

        'タグ検索
        Me.trvTAGTREE.SelectedNode = Nothing

        ' The selection is cleared before the nodes are removed. Root nodes are added as plain tag
        ' names with no count suffix, which trvTAGTREE_BeforeSelect relies on.
        trvTAGTREE.Nodes.Clear()

        ' If tag.xif is missing the tree stays empty; the False return is not checked here.
        SetTagInfoByTreeNode(Me.CurrentProjectDataFolder, trvTAGTREE.Nodes)

    End Sub

    ''' <summary>
    ''' Fills a tag node's children when it is selected. The tags on the path from the node to the
    ''' root become "tag =" criteria for SearchFileTag, and each tag it returns is added as a child
    ''' labelled name(count). The selection itself is never cancelled.
    ''' </summary>
    Private Sub trvTAGTREE_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvTAGTREE.BeforeSelect
        Me.Cursor = Cursors.WaitCursor

        Dim tnOwner As TreeNode = e.Node

        ' A node that already has children is left as it is and no search runs. A node whose
        ' search returned nothing stays childless, so it is searched again each time it is
        ' selected.
        If e.Node.Nodes.Count <> 0 Then
            '子ノードを持っている場合
            '■ANDでもORでもない場合(カレントがタグ)

            '子タグは取得せず終了
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '選択されているノードからルートのノードまで順に辿る
        Dim intCounter2 As Integer = 0
        Dim aryCriteria(0) As csCore.dsMACriteria
        ' The walk starts at the clicked node, so aryCriteria(0) is that tag and the last entry is
        ' the root. The array grows by one per level, e.g. three entries for a grandchild of a
        ' root.
        Do While Not IsNothing(tnOwner)
            ReDim Preserve aryCriteria(intCounter2)
            aryCriteria(intCounter2).TypeName = "tag"
            ' Roots hold bare tag names, while child texts end in (count) and are cut at the last
            ' '('. For cats(12) InStrRev finds 5, so Mid keeps the first 4 characters, cats. A
            ' name that itself contains '(' still stays whole.
            If tnOwner.Parent Is Nothing Then
                aryCriteria(intCounter2).Value = tnOwner.Text
            Else
                aryCriteria(intCounter2).Value = Mid(tnOwner.Text, 1, InStrRev(tnOwner.Text, "(") - 1)
            End If
            aryCriteria(intCounter2).Mark = "="
            ' sOption1 carries the tag's ID, looked up in TagList by name.
            aryCriteria(intCounter2).sOption1 = GetTagID(Me.TagList, aryCriteria(intCounter2).Value)
            tnOwner = tnOwner.Parent
            intCounter2 += 1
        Loop

        Dim dsTagInfo() As csCore.TagInfo = SearchFileTag(aryCriteria)
        If Not IsNothing(dsTagInfo) Then
            Dim ArraySort As New csCore.clsArraySort
            ' Sort keys are set through the clsArraySort type itself, so they are shared settings
            ' rather than per instance. The order is most hits first, with ties in ascending
            ' tag-name order.
            clsArraySort.Member1 = "Count"
            clsArraySort.Asc1 = False
            clsArraySort.Member2 = "TagName"
            clsArraySort.Asc2 = True
            ArraySort.Sort(dsTagInfo)
            ArraySort = Nothing
            'ソート済み情報をリストボックスに追加
            For Each TagInfo As csCore.TagInfo In dsTagInfo
                ' Children get the name(count) form that the path walk above strips off again.
                e.Node.Nodes.Add(TagInfo.TagName & "(" & TagInfo.Count & ")")
            Next
        End If
        e.Node.Expand()

        '検索ボタンを使用可にする
        Me.cmdEXEC.Enabled = True
        Me.cmdEXEC.Text = "表示"
        cmdEXEC.ImageKey = "oparate-start"

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds the listed tags from DataFolder/tag.xif to Target as bare names. It returns False
    ''' without touching Target when the file is missing. The {無し} entry is skipped. XmlResolver is
    ''' set to Nothing before Load, so no external resources named in the file are resolved.
    ''' </summary>
    Private Function SetTagInfoByTreeNode(ByVal DataFolder As String, ByVal Target As TreeNodeCollection) As Boolean
        Dim StrBuffer As String

        StrBuffer = DataFolder & "/tag.xif"
        If System.IO.File.Exists(StrBuffer) = False Then
            Return False
        End If

        'タグ情報の読み込み
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(StrBuffer)

        Dim introw As Integer = 0

        For Each TagName As String In SortedTagForXmlToArray(doc.Item("root"), "tag", "TagName")
            If TagName = "{無し}" Then Continue For
            Target.Add(TagName)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Loads tags the same way as SetTagInfoByTreeNode, but each list box item carries its count as
    ''' name(count), appended to Target.Items.
    ''' </summary>
    Private Function SetTagInfoByListBox(ByVal DataFolder As String, ByVal Target As ListBox) As Boolean
        Dim StrBuffer As String

        StrBuffer = DataFolder & "/tag.xif"
        If System.IO.File.Exists(StrBuffer) = False Then
            Return False
        End If

        'タグ情報の読み込み
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(StrBuffer)

        Dim introw As Integer = 0

        For Each TagName As String In SortedTagForXmlToArray(doc.Item("root"), "tag", "TagName", True)
            If TagName = "{無し}" Then Continue For
            Target.Items.Add(TagName)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Looks at the direct children of Element named NodeName and collects the ItemName attribute
    ''' of each one whose Count is above zero and whose ListVisible is exactly True. The strings are
    ''' then sorted with ArrayList's default comparer. With DispCount the count is appended before
    ''' sorting, so the suffix takes part in the order.
    ''' </summary>
    Private Function SortedTagForXmlToArray(ByVal Element As XmlElement, ByVal NodeName As String, ByVal ItemName As String, Optional ByVal DispCount As Boolean = False) As ArrayList
        Dim arySortedString As New ArrayList

        For Each nd As XmlNode In Element
            If nd.Name = NodeName Then
                '表示件数が0件より大きいこと＆リストで表示する設定であること
                If nd.Attributes.GetNamedItem("Count").Value > "0" AndAlso nd.Attributes.GetNamedItem("ListVisible").Value = "True" Then

                    If DispCount = False Then
                        arySortedString.Add(nd.Attributes.GetNamedItem(ItemName).Value)
                    Else
                        arySortedString.Add(nd.Attributes.GetNamedItem(ItemName).Value & "(" & nd.Attributes.GetNamedItem("Count").Value & ")")
                    End If

                End If
            End If
        Next
        arySortedString.Sort()

        Return arySortedString
    End Function

    ''' <summary>
    ''' Returns the TagName of each entry in ds as a sorted ArrayList, without counts.
    ''' </summary>
    Private Function SortedTagForDimToArray(ByVal ds As TagInfo()) As ArrayList
        Dim arySortedString As New ArrayList

        For Each TagInfo As TagInfo In ds
            arySortedString.Add(TagInfo.TagName)
        Next
        arySortedString.Sort()

        Return arySortedString
    End Function

#End Region

#Region "メインフォーム"
    ''' <summary>ウィンドウフォーカス取得</summary>
    Private Sub SetFocus()
        ' A minimized window is left alone. Otherwise the form is brought to the front without a
        ' change of window state.
        If Me.WindowState = FormWindowState.Minimized Then
        Else
            Me.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Raised only for presses on the form's own surface, not on its child controls. Every button
    ''' is passed on, and MiddleButtonClickProc acts only on the middle one.
    ''' </summary>
    Private Sub XB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Call Me.MiddleButtonClickProc(e)
    End Sub
    ''' <summary>
    ''' MiddleButtonClickActionFlg is read at each press, so a changed setting takes effect on the
    ''' next click.
    ''' </summary>
    Private Sub MiddleButtonClickProc(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            ' "tasktray" does what ウィンドウ › タスクトレイに格納 does; "none" and unknown values do nothing.
            Select Case Me.MiddleButtonClickActionFlg
                Case "tasktray"
                    SetWindowMode(xbWindowMode.Notify)
                Case "minimize"
                    Me.WindowState = FormWindowState.Minimized
                Case "none"
            End Select
        End If
    End Sub
    ''' <summary>
    ''' The SetViewBoard overloads all lead to the three-argument one. No arguments means FindType
    ''' None, and a FindType alone passes no UserOption.
    ''' </summary>
    Private Sub SetViewBoard()
        SetViewBoard(xbFindType.None)
    End Sub

    Private Sub SetViewBoard(ByVal FindType As csCore.xbFindType)
        SetViewBoard(FindType, Nothing)
    End Sub

    ''' <summary>
    ''' None copies each Project view-board, cell, display, thumbnail-text and image-viewer setting
    ''' into its Current counterpart. MiniAlbumFile does the same; then, if UserOption enables a
    ''' custom board with option "3" and that file exists, it replaces the board bitmap with the
    ''' file. Any other FindType behaves as None.
    ''' </summary>
    Private Sub SetViewBoard(ByVal FindType As csCore.xbFindType, ByVal UserOption As csCore.UserOptionInfo)
        Select Case FindType
            Case xbFindType.None
                'プロジェクトで設定してあったViewBoardにリセットする
                ImageClose(Me.CurrentViewBoardBitmap)
                ImageClose(Me.CurrentBackGroundBitmap)
                If Not IsNothing(Me.ProjectViewBoardBitmap) Then
                    Me.CurrentViewBoardBitmap = CType(Me.ProjectViewBoardBitmap.Clone, Bitmap)
                End If
                Me.CurrentViewBoardPaddingTop = Me.ProjectViewBoardPaddingTop
                Me.CurrentViewBoardPaddingBottom = Me.ProjectViewBoardPaddingBottom
                Me.CurrentViewBoardPaddingLeft = Me.ProjectViewBoardPaddingLeft
                Me.CurrentViewBoardPaddingRight = Me.ProjectViewBoardPaddingRight
                Me.CurrentViewBoardDispTimingOption = Me.ProjectViewBoardDispTimingOption
                ' Album lists always paint left to right, whatever the project's course setting
                ' is.
                If Me.DisplayType = xbFindType.Album Then
                    Me.CurrentViewBoardPaintCourseOption = pvViewCource.LeftToRight
                Else
                    Me.CurrentViewBoardPaintCourseOption = Me.ProjectViewBoardPaintCourseOption
                End If
                Me.CurrentViewBoardImageSourceOption = Me.ProjectViewBoardImageSourceOption

                Me.CurrentPclSize = Me.ProjectPclSize
                Me.CurrentPCLPadding = Me.ProjectPCLPadding
                Me.CurrentPCLMargin = Me.ProjectPCLMargin
                Me.CurrentPCLBackColorOption = Me.ProjectPCLBackColorOption
                Me.CurrentPCLBackColor = Me.ProjectPCLBackColor
                Me.CurrentPCLBackColorOpacityOption = Me.ProjectPCLBackColorOpacityOption
                Me.CurrentPCLBackColorOpacityValue = Me.ProjectPCLBackColorOpacityValue
                Me.CurrentPCLBorderColorOption = Me.ProjectPCLBorderColorOption
                Me.CurrentPCLBorderColor = Me.ProjectPCLBorderColor
                Me.CurrentPCLSelectBackColorOption = Me.ProjectPCLSelectBackColorOption
                Me.CurrentPCLSelectBackColor = Me.ProjectPCLSelectBackColor
                Me.CurrentPCLHighLightColorOption = Me.ProjectPCLHighLightColorOption
                Me.CurrentPCLHighLightColor = Me.ProjectPCLHighLightColor
                Me.CurrentPCLImageBorderColorOption = Me.ProjectPCLImageBorderColorOption
                Me.CurrentPCLImageBorderColor = Me.ProjectPCLImageBorderColor
                Me.CurrentPCLDrawShadowOption = Me.ProjectPCLDrawShadowOption
                Me.CurrentPCLDrawShadowDepth = Me.ProjectPCLDrawShadowDepth
                Me.CurrentPCLDrawEllipseOption = Me.ProjectPCLDrawEllipseOption

                Me.CurrentDisplayObjectName = Me.ProjectDisplayObjectName
                Me.CurrentDisplayImageFileName = Me.ProjectDisplayImageFileName
                Me.CurrentDisplayImageSize = Me.ProjectDisplayImageSize
                Me.CurrentDisplayImageTagInfo = Me.ProjectDisplayImageTagInfo
                Me.CurrentDisplayImagePriority = Me.ProjectDisplayImagePriority
                Me.CurrentDisplayHiddenFile = Me.ProjectDisplayHiddenFile

                Me.CurrentThumbnailTextBackColor = Me.ProjectThumbnailTextBackColor
                Me.CurrentThumbnailTextForeColor = Me.ProjectThumbnailTextForeColor
                Me.CurrentTargetBorderColor = Me.ProjectTargetBorderColor

                Me.CurrentIMVBackColorOption = Me.ProjectIMVBackColorOption
                Me.CurrentIMVBackColor = Me.ProjectIMVBackColor
                Me.CurrentIMVBackColorOpacityOption = Me.ProjectIMVBackColorOpacityOption
                Me.CurrentIMVBackColorOpacityValue = Me.ProjectIMVBackColorOpacityValue
                Me.CurrentViewScrollDirection = Me.ProjectViewScrollDirection

            Case xbFindType.MiniAlbumFile
                ' Defaults are applied first, so a missing UserOption, a disabled custom board or
                ' any other option value still leaves the project settings in place.
                Call Me.SetViewBoard(xbFindType.None)
                'ファイルがない事故の防止
                If IsNothing(UserOption) Then Exit Sub
                'カスタム表示設定がある場合
                If UserOption.Use AndAlso UserOption.UserViewBoard Then
                    Select Case UserOption.ViewBoardOption
                        Case "3"
                            ' When the option-3 file is missing, the project bitmap set just
                            ' before stays.
                            If System.IO.File.Exists(UserOption.ViewBoardOption3FilePath) Then
                                ImageClose(Me.CurrentViewBoardBitmap)
                                ImageClose(Me.CurrentBackGroundBitmap)
                                Dim pictImage As New FileStream(UserOption.ViewBoardOption3FilePath, FileMode.Open, FileAccess.Read)
                                ' The file must decode to a Bitmap, or DirectCast throws. The bitmap is
                                ' read from a copy in memory, which it keeps, so the file can be closed.
                                Me.CurrentViewBoardBitmap = DirectCast(ImageModules.LoadImageFromStream(pictImage, False, True), Bitmap)
                                pictImage.Close()
                            End If
                        Case Else
                    End Select
                End If
            Case Else
                Call Me.SetViewBoard(xbFindType.None)
        End Select

    End Sub

    ''' <summary>
    ''' ウィンドウスタイル設定
    ''' </summary>
    ''' <param name="WindowStyle">ウィンドウスタイル</param>
    ''' <remarks>*問題：最大化だとFormBorderStyle.Noneに設定できない。
    '''          対策：一度　WindowState = FormWindowState.Normal　にしてからFormBorderStyle.Noneに設定。
    '''                その後　WindowState = FormWindowState.Maximized　にすればOK。
    ''' 
    ''' </remarks>
    Private Sub SetWindowStyle(ByVal WindowStyle As FormBorderStyle)
        Me.FormBorderStyle = WindowStyle
        If WindowStyle = FormBorderStyle.None AndAlso Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Saves the state of the current DisplayType before the tab switch changes it. Tab 0 returns
    ''' to Library mode and runs the inner library tab's handler as if its tab had changed. Tab 1
    ''' enters Explorer mode with DisplayType None and an empty view. The board is repainted for any
    ''' index.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        SaveState(Me.DisplayType, Nothing)
        Select Case TabControl1.SelectedIndex
            Case 0
                Me.DisplayMode = xbDisplayMode.Library
                tabLIBRARY.Select()

                Call Me.tabLIBRARY_SelectedIndexChanged(Me.tabLIBRARY, Nothing)
            Case 1
                Me.DisplayMode = xbDisplayMode.Explorer
                Me.DisplayType = xbFindType.None
                ' In Explorer mode cmdEXEC acts as 戻る. It is enabled only when a tree node below
                ' the root level is selected, not at Level 0 or with no selection.
                Me.cmdEXEC.Text = "戻る"
                If Not IsNothing(Me.TreeView1.SelectedNode) Then
                    If Me.TreeView1.SelectedNode.Level = 0 Then
                        cmdEXEC.Enabled = False
                    Else
                        cmdEXEC.Enabled = True
                    End If
                Else
                    cmdEXEC.Enabled = False
                End If
                Call Me.ClearDisp()
        End Select
        Me.pnlVIEWBOARD.Refresh()
    End Sub

    Private Sub lsvMAIN_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles lsvMAIN.ColumnWidthChanged
    End Sub

    ''' <summary>
    ''' Only the first selected item is forwarded to PCL_MouseDown, with the item itself as sender.
    ''' A click that leaves nothing selected is ignored.
    ''' </summary>
    Private Sub lsvMAIN_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvMAIN.MouseClick
        'ListView1用にPCL_MouseDown相当のルーチンが必要。
        'イベントはlsvMAINで起きるため、ListViewは直接使用できない。
        'lsvMAINを使ってListView1を操作する。(一番上の子を選択する)
        If Me.lsvMAIN.SelectedItems.Count <> 0 Then
            Dim lviSelected As csListViewItem = CType(Me.lsvMAIN.SelectedItems(0), csListViewItem)
            PCL_MouseDown(lviSelected, e)
        End If
    End Sub

    Private Sub lsvMAIN_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvMAIN.MouseDown

    End Sub

#End Region

#End Region

End Class
