' Drives the XB form's library display button and its mini album tree editor. The display button
' does one of four things: it raises the shared Suspend flag to cancel a running load; it re-runs
' the current view chosen by DisplayType and its saved DispState; it builds tag criteria from the
' tag tree or tag list for FindFile; or it hands the selected mini album node to FindAlbumByTree.
' Mini album tree events select nodes, decide which edit, move and display buttons are enabled,
' set the window title and save the view state. Creation and update go through MiniAlbumConfigForm
' after SaveMainCatalog and keep the dialog's results on csTreeNode properties. The recursive
' MANodeCopy builds copies, and every move handler removes and reinserts the selected node, then
' replays AfterSelect to refresh the buttons.
Imports csView
Imports csCore
Imports csCore.Forms
Imports csCore.ProjectEdit
Imports csCore.SortModules
Imports csCore.StringModules
Imports csCore.FileIO
Imports csCore.Debugger

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "Declare"
    ''非同期処理用フラグ

    ''画面表示タイプ

    ''表示中のプロジェクトデータ格納場所

    ''表示中のアルバム名

    ''表示中のアルバム-フォルダ名

    ''画像データセット

    ''アルバムリスト

#End Region

#Region "library,workplace,minilbum"

#Region "event"

    ''' <summary>
    ''' Acts as both start and cancel. While the caption reads "中断", a click only raises Suspend for
    ''' the running load and restores the start caption and icon. Otherwise it sets Processing,
    ''' dispatches on DisplayType to show the current view again, and clears both flags at the end.
    ''' </summary>
    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click
        ' The double-click handler calls this method directly, so the button's disabled state has
        ' to be checked here as well.
        If Not cmdEXEC.Enabled Then
            Exit Sub
        End If
        If cmdEXEC.Text = "中断" Then
            Suspend = True
            cmdEXEC.Text = "表示"
            cmdEXEC.ImageKey = "oparate-start"
            Exit Sub
        End If
        ' Suspend is cleared before dispatch so that a cancel left over from an earlier run does
        ' not stop the new load at once.
        Processing = True
        Suspend = False
        Select Case DisplayType
            Case xbFindType.Album
                DeleteState(xbFindType.Album)
                DisplayType = xbFindType.None
                ' Drops the saved folder state and replays a left click on the matching library
                ' root. Root indexes are 0 album, 1 tagged, 2 queue and 3 keyword,
                ' and they must stay in step with the tree's node order.
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes.Item(0), Windows.Forms.MouseButtons.Left, 1, 0, 0))

            Case xbFindType.AlbumFile
                ' File-level views reuse the saved DispState and pass on only its first criterion
                ' value. For albums that value is also the folder name, and the album's display
                ' name is looked up from it in AlbumList.
                Dim d As DispState = GetState(xbFindType.AlbumFile)
                CurrentAlbumName = GetAlbumName(CurrentProjectLibraryFolder, AlbumList, d.cr(0).Value)
                CurrentAlbumDirectoryName = d.cr(0).Value
                DispAlbumFile(d.cr(0).Value, LoadAsync)

            Case xbFindType.Tag
                DeleteState(xbFindType.Tag)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes.Item(1), Windows.Forms.MouseButtons.Left, 1, 0, 0))

            Case xbFindType.TagFile
                Dim d As DispState = GetState(xbFindType.TagFile)
                DispTagFile(d.cr(0).Value, LoadAsync)

            Case xbFindType.Queue
                DeleteState(xbFindType.Queue)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes.Item(2), Windows.Forms.MouseButtons.Left, 1, 0, 0))

            Case xbFindType.QueueFile
                Dim d As DispState = GetState(xbFindType.QueueFile)
                DispQueueFile(d.cr(0).Value, LoadAsync)

            Case xbFindType.Keyword
                DeleteState(xbFindType.Keyword)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes.Item(3), Windows.Forms.MouseButtons.Left, 1, 0, 0))

            Case xbFindType.KeywordFile
                Dim d As DispState = GetState(xbFindType.KeywordFile)
                DispKeywordFile(d.cr(0).Value, LoadAsync)

            ' With no saved view type, the active library tab decides what to search. Only the tag
            ' tree, tag list and mini album tabs act; the other tabs fall through and do nothing.
            Case Else
                Select Case tabLIBRARY.SelectedIndex
                    Case 1 'タグツリー
                        Select Case tabTAG.SelectedIndex
                            Case 0 'ツリー
                                Cursor = Cursors.WaitCursor
                                ' Walks from the selected tag node up to the root and adds one tag
                                ' "=" criterion per level. As a result cr(0) is the selected node
                                ' and the last entry is its top-level ancestor.
                                Dim aNode As TreeNode = trvTAGTREE.SelectedNode
                                Dim cnt As Integer = 0
                                Dim cr(0) As dsMACriteria
                                Dim MACaption As String = ""
                                Do Until IsNothing(aNode)

                                    ReDim Preserve cr(cnt)
                                    cr(cnt).TypeName = "tag"
                                    ' Top-level node text is used as it is. Deeper nodes have a
                                    ' trailing parenthesised suffix that is cut at the last "(":
                                    ' in "風景(12)" the "(" is at position 3, so Mid keeps 2
                                    ' characters, "風景".
                                    If (aNode.Level = 0) Then
                                        cr(cnt).Value = aNode.Text
                                    Else
                                        cr(cnt).Value = Mid(aNode.Text, 1, InStrRev(aNode.Text, "(") - 1)
                                    End If
                                    cr(cnt).Mark = "="
                                    If (aNode.Level = 0) Then
                                        MACaption = MACaption & aNode.Text & ","
                                    Else
                                        MACaption = MACaption & Mid(aNode.Text, 1, InStrRev(aNode.Text, "(") - 1) & ","
                                    End If
                                    cnt += 1
                                    aNode = aNode.Parent
                                Loop
                                ' Drops the trailing comma the loop leaves behind, so "海,夏,"
                                ' becomes "海,夏".
                                MACaption = Mid(MACaption, 1, Len(MACaption) - 1)

                                Dim j As dsFindFileInfo
                                j.MACriteria = cr
                                j.SortInfo = GetDefaultSortInfo(True)

                                ' The picture tools are disabled around FindFile and turned back
                                ' on after it returns, whether or not any image was found.
                                PictureToolEnabledControl(False)
                                If FindFile(xbFindType.TagTreeFile, j, LoadAsync) = False Then
                                    MsgBox("対象画像が見つかりませんでした")
                                End If

                                tslSTATUS.Text = "実行中の処理はありません"
                                cmdEXEC.Text = "表示"
                                cmdEXEC.ImageKey = "oparate-start"
                                PictureToolEnabledControl(True)
                                SetStatus("")
                                Cursor = Cursors.Default
                            Case 1 'タグリスト
                                ' The tag list tab needs at least one tag. Each list entry becomes
                                ' its own tag "=" criterion, in list order.
                                If ListBox1.Items.Count = 0 Then
                                    MsgBox("表示を行うタグを選択してください")
                                    Exit Sub
                                End If
                                Cursor = Cursors.WaitCursor

                                'タグ一覧登録
                                Dim cnt As Integer = 0
                                Dim cr(0) As dsMACriteria
                                Dim MACaption As String = ""
                                For i As Integer = 0 To ListBox1.Items.Count - 1
                                    ReDim Preserve cr(cnt)
                                    cr(cnt).TypeName = "tag"
                                    cr(cnt).Value = ListBox1.Items(i)
                                    cr(cnt).Mark = "="
                                    MACaption = MACaption & ListBox1.Items(i) & ","
                                    cnt += 1
                                Next
                                MACaption = Mid(MACaption, 1, Len(MACaption) - 1)

                                Dim j As dsFindFileInfo
                                j.MACriteria = cr
                                j.SortInfo = GetDefaultSortInfo(True)

                                PictureToolEnabledControl(False)
                                If FindFile(xbFindType.TagListFile, j, LoadAsync) = False Then
                                    MsgBox("対象画像が見つかりませんでした")
                                End If

                                tslSTATUS.Text = "実行中の処理はありません"
                                cmdEXEC.Text = "表示"
                                PictureToolEnabledControl(True)
                                SetStatus("")
                                Cursor = Cursors.Default

                            Case 2 'キーワード
                        End Select

                    Case 2 'ミニアルバム
                    Case 3 'ミニアルバム
                        ' The mini album tab passes the selected tree node as it is to
                        ' FindAlbumByTree.
                        FindAlbumByTree(trvMINIALBUM.SelectedNode)

                    Case 4 'キーワード
                End Select
        End Select
        Processing = False
        Suspend = False
    End Sub

    Private Sub trvMINIALBUM_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles trvMINIALBUM.MouseMove
        ' Any pointer movement over the mini album tree calls SplitPanelDispose.
        SplitPanelDispose()
    End Sub


    Private Sub trvMINIALBUM_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvMINIALBUM.NodeMouseClick
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                trvMINIALBUM.SelectedNode = e.Node
                ' A left click within 30 pixels of the tree's left edge only selects the node.
                ' Further right, the same click also toggles the node between expanded and
                ' collapsed.
                If e.Location.X <= 30 Then
                    Exit Sub
                End If

                If e.Node.IsExpanded = True Then
                    e.Node.Collapse()
                Else
                    e.Node.Expand()
                End If

            ' The node is selected before the menu opens so that the context menu commands act on
            ' the node under the pointer.
            Case Windows.Forms.MouseButtons.Right
                trvMINIALBUM.SelectedNode = e.Node
                ctmMINIALBUM.Show(trvMINIALBUM, e.Location)
        End Select
    End Sub

    Private Sub trvMINIALBUM_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvMINIALBUM.NodeMouseDoubleClick
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' A left double-click takes the same path as pressing the display button. That
                ' path does nothing while the button is disabled, as it is for folders and the
                ' root.
                Call cmdEXEC_Click(cmdEXEC, New System.EventArgs)
        End Select
    End Sub

    Private Sub trvMINIALBUM_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMINIALBUM.AfterSelect
        ' Only mouse, keyboard or unknown selections refresh the controls. The move handlers
        ' depend on this and pass ByMouse when they replay the event.
        If (e.Action = Windows.Forms.TreeViewAction.ByMouse) Or (e.Action = Windows.Forms.TreeViewAction.Unknown) Or (e.Action = Windows.Forms.TreeViewAction.ByKeyboard) Then
            Dim l As csTreeNode = e.Node
            ' For the root node only folder and mini album creation are offered, with no update,
            ' copy, delete, move or display. State is saved here only when the mini album view is
            ' the current one.
            If l Is trvMINIALBUM.Nodes(0) Then
                cmdMAFOLDERCRT.Enabled = True
                cmdMAMINIALBUMCRT.Enabled = True
                cmdMAMINIALBUMUPD.Enabled = False
                cmdMAMINIALBUMCOPY.Enabled = False
                cmdMAMINIALBUMDEL.Enabled = False
                cmdMAMOVEUP.Enabled = False
                cmdMAMOVEUP2.Enabled = False
                cmdMAMOVEUP3.Enabled = False
                cmdMAMOVEDOWN.Enabled = False
                cmdMAMOVEDOWN2.Enabled = False
                cmdMAMOVEDOWN3.Enabled = False
                cmdEXEC.Text = ""
                cmdEXEC.Enabled = False
                cmdEXEC.ImageKey = ""
                SetFormText("【ミニアルバム】")
                If DisplayType = xbFindType.MiniAlbum Then
                    SaveState(xbFindType.MiniAlbum, Nothing)
                End If

            Else
                ' Mini album nodes enable the display button and folders disable it. Any other
                ' type leaves the button as it was.
                Select Case l.Type
                    Case "folder"
                        cmdEXEC.Text = ""
                        cmdEXEC.Enabled = False
                        cmdEXEC.ImageKey = ""

                    Case "minialbum"
                        cmdEXEC.Text = "表示"
                        cmdEXEC.Enabled = True
                        cmdEXEC.ImageKey = "oparate-start"

                End Select
                cmdMAFOLDERCRT.Enabled = True
                cmdMAMINIALBUMCRT.Enabled = True
                cmdMAMINIALBUMUPD.Enabled = True
                cmdMAMINIALBUMCOPY.Enabled = True
                cmdMAMINIALBUMDEL.Enabled = True
                ' Move-up buttons need a previous sibling and move-down buttons need a next one.
                ' The code expects every non-root node here to have a parent node.
                If trvMINIALBUM.SelectedNode.Index <> 0 Then
                    cmdMAMOVEUP.Enabled = True
                    cmdMAMOVEUP2.Enabled = True
                    cmdMAMOVEUP3.Enabled = True
                Else
                    cmdMAMOVEUP.Enabled = False
                    cmdMAMOVEUP2.Enabled = False
                    cmdMAMOVEUP3.Enabled = False
                End If
                If trvMINIALBUM.SelectedNode.Parent.Nodes.Count - 1 <> trvMINIALBUM.SelectedNode.Index Then
                    cmdMAMOVEDOWN.Enabled = True
                    cmdMAMOVEDOWN2.Enabled = True
                    cmdMAMOVEDOWN3.Enabled = True
                Else
                    cmdMAMOVEDOWN.Enabled = False
                    cmdMAMOVEDOWN2.Enabled = False
                    cmdMAMOVEDOWN3.Enabled = False
                End If
                ' Mid from character 5 drops the first four characters of the full path, and each
                ' backslash becomes a bracket separator. A path "abc\旅行\京都" gives the title suffix
                ' "【旅行】 - 【京都】".
                SetFormText("【ミニアルバム】" & "  -  【" & Replace(Mid(e.Node.FullPath, 5), "\", "】 - 【") & "】")
                SaveState(xbFindType.MiniAlbum, Nothing)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Saves the main catalog first, then opens the dialog preset to the folder type. On OK a new
    ''' node carrying the dialog's name, type, criteria, inherit flag and options is added as a
    ''' child of the selected node, which is then expanded. The icon follows the type the dialog
    ''' returns, not the preset.
    ''' </summary>
    Private Sub cmdMAFOLDERCRT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAFOLDERCRT.Click
        SaveMainCatalog()
        Dim f As New MiniAlbumConfigForm
        f.Type = "folder"
        f.CurrentProjectDataFolder = CurrentProjectDataFolder
        f.CurrentBmp = dsCurrentBmp
        f.UserOption = GetDefaultUserOptionInfo()
        If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim l As New csTreeNode(f.MAMiniAlbumName)
            l.Type = f.Type
            l.MACriteria = f.MACriteria
            Select Case f.Type
                Case "folder"
                    l.ImageKey = "ma-folder"
                    l.SelectedImageKey = "ma-folder"
                Case "minialbum"
                    l.ImageKey = "ma-minialbum"
                    l.SelectedImageKey = "ma-minialbum"
            End Select
            l.Inherit = f.Inherit
            l.UserOption = f.UserOption
            trvMINIALBUM.SelectedNode.Nodes.Add(l)
            trvMINIALBUM.SelectedNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' Works like folder creation but is preset to the mini album type.
    ''' </summary>
    Private Sub cmdMAMINIALBUMCRT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMINIALBUMCRT.Click
        SaveMainCatalog()
        Dim f As New MiniAlbumConfigForm
        f.Type = "minialbum"
        f.CurrentProjectDataFolder = CurrentProjectDataFolder
        f.CurrentBmp = dsCurrentBmp
        f.UserOption = GetDefaultUserOptionInfo()
        If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim l As New csTreeNode(f.MAMiniAlbumName)
            l.Type = f.Type
            l.MACriteria = f.MACriteria
            Select Case f.Type
                Case "folder"
                    l.ImageKey = "ma-folder"
                    l.SelectedImageKey = "ma-folder"
                Case "minialbum"
                    l.ImageKey = "ma-minialbum"
                    l.SelectedImageKey = "ma-minialbum"
            End Select
            l.Inherit = f.Inherit
            l.UserOption = f.UserOption

            ' With nothing selected, the new mini album is placed under the root node.
            If IsNothing(trvMINIALBUM.SelectedNode) Then
                trvMINIALBUM.SelectedNode = trvMINIALBUM.Nodes(0)
            End If

            trvMINIALBUM.SelectedNode.Nodes.Add(l)
            trvMINIALBUM.SelectedNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' Fills the dialog from the selected node and, on OK, writes the results back into that same
    ''' node object. The node's position and its child nodes stay as they were.
    ''' </summary>
    Private Sub cmdMAMINIALBUMUPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMINIALBUMUPD.Click
        SaveMainCatalog()
        Dim f As New MiniAlbumConfigForm
        f.MAMiniAlbumName = trvMINIALBUM.SelectedNode.Text
        f.Type = CType(trvMINIALBUM.SelectedNode, csTreeNode).Type
        f.CurrentProjectDataFolder = CurrentProjectDataFolder
        f.MACriteria = CType(trvMINIALBUM.SelectedNode, csTreeNode).MACriteria
        f.CurrentBmp = dsCurrentBmp
        f.Inherit = CType(trvMINIALBUM.SelectedNode, csTreeNode).Inherit
        f.UserOption = CType(trvMINIALBUM.SelectedNode, csTreeNode).UserOption
        If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim l As csTreeNode = trvMINIALBUM.SelectedNode
            trvMINIALBUM.SelectedNode.Text = f.MAMiniAlbumName
            l.Type = f.Type
            l.MACriteria = f.MACriteria

            Select Case f.Type
                Case "folder"
                    l.ImageKey = "ma-folder"
                    l.SelectedImageKey = "ma-folder"
                Case "minialbum"
                    l.ImageKey = "ma-minialbum"
                    l.SelectedImageKey = "ma-minialbum"
            End Select
            l.Inherit = f.Inherit
            l.UserOption = f.UserOption
        End If
    End Sub

    ''' <summary>
    ''' Inserts a deep copy directly after the selected node among its siblings. The original node
    ''' stays selected.
    ''' </summary>
    Private Sub cmdMAMINIALBUMCOPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMINIALBUMCOPY.Click
        If IsNothing(trvMINIALBUM.SelectedNode) Then
            Exit Sub
        End If


        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode
        Dim idx As Integer = trvMINIALBUM.SelectedNode.Index

        sn.Parent.Nodes.Insert(idx + 1, MANodeCopy(sn, New csTreeNode, 0))
    End Sub

    ''' <summary>
    ''' Folders and mini albums ask for confirmation first, with Cancel as the default button. Any
    ''' other type is removed without asking, and removal takes the node's whole subtree with it.
    ''' </summary>
    Private Sub cmdMAMINIALBUMDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMINIALBUMDEL.Click
        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode

        Select Case sn.Type
            Case "folder"
                If MsgBox("対象のフォルダを削除します。本当によろしいですか？", vbOKCancel + vbDefaultButton2) = vbCancel Then
                    Exit Sub
                End If

            Case "minialbum"
                If MsgBox("対象のミニアルバムを削除します。本当によろしいですか？", vbOKCancel + vbDefaultButton2) = vbCancel Then
                    Exit Sub
                End If
        End Select

        trvMINIALBUM.SelectedNode.Remove()
    End Sub

    Private Sub cmdMAMOVEUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMOVEUP.Click
        ' The index is read before Remove because a detached node no longer holds its sibling
        ' position. The node then moves up one place by being reinserted at idx - 1.
        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode
        Dim idx As Integer = trvMINIALBUM.SelectedNode.Index
        sn.Remove()
        trvMINIALBUM.SelectedNode.Parent.Nodes.Insert(idx - 1, sn)
        ' Reselecting the node and replaying AfterSelect with ByMouse refreshes the move buttons,
        ' the title and the saved state for the new position.
        trvMINIALBUM.SelectedNode = sn
        trvMINIALBUM_AfterSelect(trvMINIALBUM, New TreeViewEventArgs(trvMINIALBUM.SelectedNode, Windows.Forms.TreeViewAction.ByMouse))
    End Sub

    Private Sub cmdMAMOVEUP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMOVEUP2.Click
        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode
        Dim idx As Integer = trvMINIALBUM.SelectedNode.Index
        ' Moves the node halfway toward the top. Fix truncates, so index 5 becomes 2 and index 1
        ' becomes 0. The target lies before the old slot, so removing the node does not shift it.
        idx = Fix(idx / 2)
        sn.Remove()
        trvMINIALBUM.SelectedNode.Parent.Nodes.Insert(idx, sn)
        trvMINIALBUM.SelectedNode = sn
        trvMINIALBUM_AfterSelect(trvMINIALBUM, New TreeViewEventArgs(trvMINIALBUM.SelectedNode, Windows.Forms.TreeViewAction.ByMouse))
    End Sub

    Private Sub cmdMAMOVEUP3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMOVEUP3.Click
        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode
        Dim idx As Integer = trvMINIALBUM.SelectedNode.Index
        sn.Remove()
        ' Moves the node to the first place among its siblings.
        trvMINIALBUM.SelectedNode.Parent.Nodes.Insert(0, sn)
        trvMINIALBUM.SelectedNode = sn
        trvMINIALBUM_AfterSelect(trvMINIALBUM, New TreeViewEventArgs(trvMINIALBUM.SelectedNode, Windows.Forms.TreeViewAction.ByMouse))
    End Sub

    Private Sub cmdMAMOVEDOWN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMOVEDOWN.Click
        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode
        Dim idx As Integer = trvMINIALBUM.SelectedNode.Index
        sn.Remove()
        ' After Remove, the later siblings shift up by one, so inserting at idx + 1 lands after
        ' the next sibling. With A, B, C and B selected, removal gives A, C and insertion at 2
        ' gives A, C, B.
        trvMINIALBUM.SelectedNode.Parent.Nodes.Insert(idx + 1, sn)
        trvMINIALBUM.SelectedNode = sn
        trvMINIALBUM_AfterSelect(trvMINIALBUM, New TreeViewEventArgs(trvMINIALBUM.SelectedNode, Windows.Forms.TreeViewAction.ByMouse))

    End Sub

    Private Sub cmdMAMOVEDOWN2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMOVEDOWN2.Click
        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode
        Dim idx As Integer = trvMINIALBUM.SelectedNode.Index
        ' Moves the node halfway toward the bottom, using the sibling count taken before removal.
        ' With 6 siblings and index 1, 1 + Fix(5/2) gives 3, and inserting at 3 among the 5 that
        ' remain puts the node two places lower.
        idx = idx + Fix((sn.Parent.Nodes.Count - idx) / 2)
        sn.Remove()
        trvMINIALBUM.SelectedNode.Parent.Nodes.Insert(idx, sn)
        trvMINIALBUM.SelectedNode = sn
        trvMINIALBUM_AfterSelect(trvMINIALBUM, New TreeViewEventArgs(trvMINIALBUM.SelectedNode, Windows.Forms.TreeViewAction.ByMouse))

    End Sub

    Private Sub cmdMAMOVEDOWN3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMAMOVEDOWN3.Click
        Dim sn As csTreeNode = trvMINIALBUM.SelectedNode
        Dim idx As Integer = trvMINIALBUM.SelectedNode.Index
        ' Count - 1, taken before removal, equals the number of siblings left after it, so the
        ' insert appends the node at the end.
        idx = sn.Parent.Nodes.Count - 1
        sn.Remove()
        trvMINIALBUM.SelectedNode.Parent.Nodes.Insert(idx, sn)
        trvMINIALBUM.SelectedNode = sn
        trvMINIALBUM_AfterSelect(trvMINIALBUM, New TreeViewEventArgs(trvMINIALBUM.SelectedNode, Windows.Forms.TreeViewAction.ByMouse))
    End Sub


#End Region

#Region "動作-再帰"


    ''' <summary>
    ''' 対象から呼び出されるノードコピー機能（再帰呼び出し）
    ''' </summary>
    ''' <param name="sn">呼び出し元ノード</param>
    ''' <param name="dn">コピー先ノード</param>
    ''' <param name="level">階層</param>
    ''' <returns>処理を実装した結果のノード</returns>
    Private Function MANodeCopy(ByVal sn As csTreeNode, ByVal dn As csTreeNode, ByVal level As Integer) As csTreeNode

        ' Copies the source node's own properties onto the target. At the outermost call the
        ' target is a fresh, unattached node.
        dn.Text = sn.Text
        dn.Type = sn.Type
        dn.MACriteria = sn.MACriteria
        dn.Inherit = sn.Inherit
        dn.UserOption = sn.UserOption
        dn.ImageKey = sn.ImageKey
        dn.SelectedImageKey = sn.SelectedImageKey

        ' Each child gets a new node that is added to the target before the recursive call. That
        ' call copies the child's properties again, Inherit included, and then descends into the
        ' child's children, so the whole subtree is rebuilt under the copy.
        If sn.Nodes.Count <> 0 Then
            Dim ds As csTreeNode
            For i As Integer = 0 To sn.Nodes.Count - 1
                ds = New csTreeNode
                ds.Text = sn.Nodes.Item(i).Text
                ds.Type = CType(sn.Nodes.Item(i), csTreeNode).Type
                ds.MACriteria = CType(sn.Nodes.Item(i), csTreeNode).MACriteria
                ds.UserOption = CType(sn.Nodes.Item(i), csTreeNode).UserOption
                ds.ImageKey = sn.Nodes.Item(i).ImageKey
                ds.SelectedImageKey = sn.Nodes.Item(i).SelectedImageKey
                dn.Nodes.Add(ds)
                MANodeCopy(sn.Nodes.Item(i), ds, level + 1)
            Next
        End If
        ' Only the outermost call returns the built node. Nested calls return Nothing, and their
        ' results go unused because each child was already attached through dn.Nodes.Add.
        If level = 0 Then
            Return dn
        End If

    End Function

#End Region

#End Region 'library,workplace


End Class
