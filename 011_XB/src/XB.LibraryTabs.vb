' Keeps one display snapshot per xbFindType in hasDispState, so that each library tab can show its
' last view again after the user switches away and back. A snapshot holds the list view contents,
' the scroll position, the view-board control, the bitmap list, the exec button state and the
' status-bar texts. When the user changes tabs, the handler saves the current DisplayType, clears
' the view, and then restores a saved snapshot or resets to an empty view. The explorer tab builds
' a tree of Windows library folders and drives one level at a time and runs a file search for the
' folder the user selects. A temporary blue splitter panel appears near a tab page's right edge,
' and dragging it resizes the left column of TableLayoutPanel3.
Imports System.IO
Imports csCore.Windows.API

Imports Microsoft.Win32.SafeHandles
Imports csCore
Imports csCore.Forms
Imports csCore.Lib.Images
Imports csCore.Lib.Anime
Imports csCore.Lib.Extend
Imports csCore.PRTLib
Imports csView
Imports quasaTro
Imports csCore.Forms.csFormsCore
Imports Microsoft.VisualBasic.ApplicationServices
Imports csEdit.Form
Imports csCore.Windows
Imports csCore.Windows.FileIO

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    '画面表示用の変数


    Private Sub SaveState(ByVal FindType As xbFindType, Optional ByVal cr() As dsMACriteria = Nothing)

        ' A find type of 0 is never stored. Tab 1 sets DisplayType to 0, so leaving that tab saves
        ' nothing.
        If FindType = 0 Then Exit Sub

        ' Without new criteria, the criteria of the existing snapshot are kept. DispState is a
        ' value type here, because its fields are set without New. So when there is no snapshot,
        ' GetState returns a default value whose cr is Nothing.
        If IsNothing(cr) Then cr = GetState(FindType).cr

        Dim ds As DispState
        ds.TargetIndex = TargetIndex
        ds.ScrVal = vsbFLP.Value
        ds.ScrMax = vsbFLP.Maximum
        ds.VC = CurrentVC

        ' The snapshot gets its own list, so adding or removing entries in dsCurrentBmp later does
        ' not change the saved list.
        Dim bmp As New List(Of BitmapInfo)
        bmp = New List(Of BitmapInfo)
        If dsCurrentBmp.Count <> 0 Then
            For c As Integer = 0 To dsCurrentBmp.Count - 1
                bmp.Add(dsCurrentBmp(c))
            Next
        End If
        ds.Bmp = bmp
        ds.BmpRect = hasBmpRect

        ' Groups, columns and items are stored as copies because ClearDisp and LoadState empty and
        ' refill lsvMAIN. The large image list is stored by reference.
        ds.ListViewGroups = CopyListViewGroup(lsvMAIN.Groups)
        ds.ListViewColumns = CopyListViewHeader(lsvMAIN.Columns)
        ds.ListViewItems = CopyListViewItem(lsvMAIN.Items)
        ds.ListViewImageList = lsvMAIN.LargeImageList

        ds.AllItemCount = AllItemCount
        ds.DisplayItemCount = DisplayItemCount
        ds.SelectedItem = SelectedItem
        ds.SelectedItemCount = SelectedItemCount

        ds.ExecButtonText = Me.cmdEXEC.Text
        ds.ExecButtonEnabled = Me.cmdEXEC.Enabled
        ds.ExecButtonImagekey = Me.cmdEXEC.ImageKey

        ds.FormText = Me.Text
        ds.tslOBJECT = Me.tslOBJECT.Text
        ds.tslOBJECT_NAME = Me.tslOBJECT_NAME.Text
        ds.tslOBJECT_COUNT = Me.tslOBJECT_COUNT.Text
        ds.tslFILEINFO = Me.tslFILEINFO.Text
        ds.tslSTATUS = Me.tslSTATUS.Text

        ds.cr = cr
        ' Each find type has at most one snapshot, and a later save replaces the earlier one.
        If Not hasDispState.ContainsKey(FindType) Then
            hasDispState.Add(FindType, ds)
        Else
            hasDispState(FindType) = ds
        End If

    End Sub

    ''' <summary>
    ''' Returns False and installs a fresh clsViewBoardControl when no snapshot exists, and leaves
    ''' the rest of the display for the caller to reset. Returns True after restoring every saved
    ''' field.
    ''' </summary>
    Private Function LoadState(ByVal FindType As xbFindType) As Boolean
        If Not hasDispState.ContainsKey(FindType) Then
            CurrentVC = New clsViewBoardControl
            Return False
        End If
        Dim ds As DispState = CType(hasDispState(FindType), DispState)
        TargetIndex = ds.TargetIndex

        ' Maximum is restored before Value because a ScrollBar rejects a Value above its current
        ' Maximum.
        Me.vsbFLP.Maximum = ds.ScrMax
        Me.vsbFLP.Value = ds.ScrVal
        CurrentVC = ds.VC
        If Not IsNothing(CurrentVC) Then
            ' The restored view-board control starts with an empty OldIndexList, so no index list
            ' from before the switch carries over.
            CurrentVC.OldIndexList = New List(Of Integer)
        End If
        dsCurrentBmp = ds.Bmp

        hasBmpRect = ds.BmpRect
        Me.lsvMAIN.Groups.Clear()
        Me.lsvMAIN.Groups.AddRange(ds.ListViewGroups.ToArray)
        Me.lsvMAIN.Columns.Clear()
        Me.lsvMAIN.Columns.AddRange(ds.ListViewColumns.ToArray)
        Me.lsvMAIN.Items.Clear()
        ' ExitEvents is True only while the saved items, which keep their Selected flags from
        ' CopyListViewItem, are added back and the image list is swapped.
        ExitEvents = True
        Me.lsvMAIN.Items.AddRange(ds.ListViewItems.ToArray)
        Me.lsvMAIN.LargeImageList = ds.ListViewImageList
        ExitEvents = False

        AllItemCount = ds.AllItemCount
        DisplayItemCount = ds.DisplayItemCount

        SelectedItem = ds.SelectedItem
        SelectedItemCount = ds.SelectedItemCount
        ' DispFileInfo runs once the selection counts are restored. The saved status texts written
        ' below still overwrite tslFILEINFO afterwards.
        DispFileInfo()


        ' The scroll bar is shown only when the restored view has something to scroll. A Maximum
        ' of 0 hides it.
        If Me.vsbFLP.Maximum <> 0 Then
            Me.vsbFLP.Visible = True
            Me.vsbFLP.Enabled = True
        Else
            Me.vsbFLP.Visible = False
        End If

        Me.cmdEXEC.Text = ds.ExecButtonText
        Me.cmdEXEC.Enabled = ds.ExecButtonEnabled
        Me.cmdEXEC.ImageKey = ds.ExecButtonImagekey

        Me.Text = ds.FormText
        Me.tslOBJECT.Text = ds.tslOBJECT
        Me.tslOBJECT_NAME.Text = ds.tslOBJECT_NAME
        Me.tslOBJECT_COUNT.Text = ds.tslOBJECT_COUNT
        Me.tslFILEINFO.Text = ds.tslFILEINFO
        Me.tslSTATUS.Text = ds.tslSTATUS

        ' Scroll position and repaint come last, after every restored value is in place.
        ScrollValueSet()
        pnlVIEWBOARD.Refresh()

        Return True
    End Function

    ''' <summary>
    ''' Returns the stored snapshot, or the default DispState when this find type has none.
    ''' </summary>
    Private Function GetState(ByVal FindType As xbFindType) As DispState
        If Not hasDispState.ContainsKey(FindType) Then Return Nothing
        Dim ds As DispState = CType(hasDispState(FindType), DispState)
        Return ds
    End Function
    ''' <summary>
    ''' Removing a find type that has no snapshot does nothing.
    ''' </summary>
    Private Sub DeleteState(ByVal FindType As xbFindType)
        If Not hasDispState.ContainsKey(FindType) Then Exit Sub
        hasDispState.Remove(FindType)
    End Sub

    ''' <summary>
    ''' Clone is called late-bound on each entry, because obj is Object. The results are kept in the
    ''' source order.
    ''' </summary>
    Private Function CopyListViewGroup(ByVal SourceGroups As ListViewGroupCollection) As List(Of ListViewGroup)
        Dim groups As New List(Of ListViewGroup)
        Dim obj As Object
        With groups
            For Each obj In SourceGroups
                .Add(obj.Clone)
            Next
        End With
        Return groups
    End Function

    Private Function CopyListViewHeader(ByVal SourceHeaders As ListView.ColumnHeaderCollection) As List(Of ColumnHeader)
        Dim headers As New List(Of ColumnHeader)
        Dim obj As Object
        With headers
            For Each obj In SourceHeaders
                .Add(obj.Clone)
            Next
        End With
        Return headers
    End Function

    ''' <summary>
    ''' Every item in lsvMAIN must be a csListViewItem, or the loop cast fails. Name, DimIndex and
    ''' Selected are set explicitly on each clone, so a restored item keeps them.
    ''' </summary>
    Private Function CopyListViewItem(ByVal SourceItems As ListView.ListViewItemCollection) As List(Of csListViewItem)
        Dim item As csListViewItem
        Dim SourceItem As csListViewItem
        Dim Items As New List(Of csListViewItem)
        With Items
            For Each SourceItem In SourceItems
                item = SourceItem.Clone
                item.Name = SourceItem.Name
                item.DimIndex = SourceItem.DimIndex
                item.Selected = SourceItem.Selected

                .Add(item)
            Next
        End With
        Return Items
    End Function


    ''' <summary>
    ''' Middle-button clicks on the tab strip go to the shared MiddleButtonClickProc.
    ''' </summary>
    Private Sub tabLIBRARY_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tabLIBRARY.MouseDown
        MiddleButtonClickProc(e)
    End Sub


    Private Sub SplitPanelVisible()
    End Sub

    ''' <summary>
    ''' The three mouse handlers are detached before the panel is removed and disposed. Calling this
    ''' when no panel exists does nothing, so the mouse handlers can call it freely.
    ''' </summary>
    Private Sub SplitPanelDispose()
        If IsNothing(SplitPanel) Then Exit Sub
        RemoveHandler SplitPanel.MouseDown, AddressOf SplitPanel_MouseDown
        RemoveHandler SplitPanel.MouseMove, AddressOf SplitPanel_MouseMove
        RemoveHandler SplitPanel.MouseUp, AddressOf SplitPanel_MouseUp

        Me.Controls.Remove(SplitPanel)
        SplitPanel.Dispose()
        SplitPanel = Nothing

    End Sub

    ''' <summary>
    ''' Records the drag's starting panel position, screen mouse point and left column width.
    ''' SplitPanel_MouseMove and SplitPanel_MouseUp measure every change from these values.
    ''' </summary>
    Private Sub SplitPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        isSplitPanelMouseDown = True
        SplitPanelMouseDownLocation = SplitPanel.Location
        SplitPanelMouseDownMousePoint = SplitPanel.PointToScreen(e.Location)
        LeftContainerInitWidth = CInt(TableLayoutPanel3.ColumnStyles(0).Width)
        LeftContainerObjInitWidth = tabLIBRARY.Width
    End Sub

    Private Sub SplitPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If isSplitPanelMouseDown Then
            Dim MouseLocation As Point, dx As Integer
            MouseLocation = SplitPanel.PointToScreen(e.Location)

            ' dx is positive when the mouse moves left. Example: a press at screen X 500 and a
            ' move to 460 gives dx 40, so a starting column of 300 becomes 260, but only if 260 is
            ' still at least LeftContainerMinWidth.
            dx = SplitPanelMouseDownMousePoint.X - MouseLocation.X
            If LeftContainerInitWidth - dx >= LeftContainerMinWidth Then
                ' Narrowing the left column (dx > 0) is always allowed. Widening it is allowed
                ' only while pnlVIEWBOARD is still at least TrackBar1.Value pixels wide.
                If dx > 0 OrElse pnlVIEWBOARD.Width >= Me.TrackBar1.Value Then
                    SplitPanel.Location = New Point(SplitPanelMouseDownLocation.X - dx, SplitPanelMouseDownLocation.Y)
                    TableLayoutPanel3.ColumnStyles(0).Width = LeftContainerInitWidth - dx
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' On release the column width is clamped. It is first raised to LeftContainerMinWidth if the
    ''' final position falls below it. Then, if the view board ended narrower than TrackBar1.Value,
    ''' the column is set to the form width minus the track bar value and RightContainerWidth.
    ''' Example: 1200 − (400 + 250) = 550.
    ''' </summary>
    Private Sub SplitPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim dx As Integer
        dx = SplitPanelMouseDownMousePoint.X - SplitPanel.PointToScreen(e.Location).X

        If LeftContainerInitWidth - dx < LeftContainerMinWidth Then
            TableLayoutPanel3.ColumnStyles(0).Width = LeftContainerMinWidth
        End If

        If pnlVIEWBOARD.Width < Me.TrackBar1.Value Then
            TableLayoutPanel3.ColumnStyles(0).Width = Me.Width - (TrackBar1.Value + RightContainerWidth)
        End If
        isSplitPanelMouseDown = False

        ' The panel is discarded after each drag. A new one appears when the mouse next reaches a
        ' tab page's edge.
        SplitPanelDispose()
    End Sub

    ''' <summary>
    ''' The splitter appears when the mouse is within the last 3 pixels of a library tab page, for
    ''' example X 197 to 200 on a page 200 wide. It is 8 pixels wide, as tall as pnlVIEWBOARD, and
    ''' sits just left of it. Moving the mouse anywhere else on the page removes it.
    ''' </summary>
    Private Sub tapLIBRALY_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tapLIBRALY.MouseMove, tapTAG_TREE.MouseMove, tapMINIALBUM.MouseMove, tapTAG_LIST.MouseMove
        If CType(sender, TabPage).Width - 3 <= e.X AndAlso e.X <= CType(sender, TabPage).Width Then
            ' At most one splitter panel exists at a time.
            If IsNothing(SplitPanel) Then
                SplitPanel = New Panel
                SplitPanel.BackColor = Color.Blue
                SplitPanel.Size = New Size(8, pnlVIEWBOARD.Height)
                SplitPanel.Location = New Point(pnlVIEWBOARD.Location.X - 8, pnlVIEWBOARD.Location.Y)
                SplitPanel.Visible = True
                AddHandler SplitPanel.MouseDown, AddressOf SplitPanel_MouseDown
                AddHandler SplitPanel.MouseMove, AddressOf SplitPanel_MouseMove
                AddHandler SplitPanel.MouseUp, AddressOf SplitPanel_MouseUp
                Me.Controls.Add(SplitPanel)
                SplitPanel.BringToFront()
            End If
        Else
            SplitPanelDispose()
        End If
    End Sub

    Private Sub tabLIBRARY_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabLIBRARY.SelectedIndexChanged
        ' Only changes made while the tab control itself has focus, and no processing is running,
        ' are handled.
        If Not (Me.ActiveControl Is sender) Then Exit Sub
        If Me.Processing Then Exit Sub

        Me.tabLIBRARY.SuspendLayout()

        ' Leaving for any tab except tab 0 saves the current view under DisplayType and clears it.
        ' Tab 0 redisplays through the library tree instead.
        If Me.tabLIBRARY.SelectedIndex <> 0 Then
            SaveState(DisplayType)
            SetViewBoard()
            ClearDisp()
        End If

        '選択した番号に基づき表示を行う
        Select Case Me.tabLIBRARY.SelectedIndex
            Case 0
                ' Replays the selected library node as a left-button event with a click count of 2
                ' at (0, 0).
                trvLIBRARY_NodeMouseClick(Me.trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.SelectedNode, MouseButtons.Left, 2, 0, 0))

            Case 1
                ' DisplayType 0 means this view is never saved by SaveState. The tag tab's own
                ' handler is then run with no event arguments.
                DisplayType = 0
                cmdEXEC.Text = "表示"
                cmdEXEC.ImageKey = "oparate-start"
                CurrentAlbumName = ""
                CurrentAlbumDirectoryName = ""
                tabTAG_SelectedIndexChanged(tabTAG, Nothing)

            Case 2
                '[Explorer] 
                DisplayType = xbFindType.Explorer
                ' The explorer tree is built only the first time this tab is shown.
                If Me.trvEXPLORER.Nodes.Count = 0 Then
                    InitExplorer()
                End If

                ' If there is no explorer snapshot, an empty view is shown with the exec button
                ' cleared and disabled.
                If LoadState(xbFindType.Explorer) Then
                    DisplayType = xbFindType.Explorer
                Else
                    Me.pnlVIEWBOARD.Refresh()
                    Me.cmdEXEC.Text = ""
                    Me.cmdEXEC.Enabled = False
                    Me.cmdEXEC.ImageKey = ""
                    SetFormText("【フォルダ】")
                End If


            Case 3
                ' Only the mini album menu entry is left checked.
                Me.mnuDISP_ALBUM.Checked = False
                Me.mnuDISP_TAG.Checked = False
                Me.mnuDISP_QUEUE.Checked = False
                Me.mnuDISP_KEYWORD.Checked = False
                Me.mnuDISP_TRUSH.Checked = False
                Me.mnuDISP_TAGTREE.Checked = False
                Me.mnuDISP_TAGLIST.Checked = False
                Me.mnuDISP_MINIALBUM.Checked = True


                If DisplayType <> xbFindType.MiniAlbum Then ClearDisp()
                DisplayType = xbFindType.MiniAlbum
                CurrentAlbumName = ""
                CurrentAlbumDirectoryName = ""
                If Me.trvMINIALBUM.Nodes.Count <> 0 Then
                    trvMINIALBUM.Nodes(0).Expand()
                End If

                ' A saved mini album file view takes priority over a saved mini album view. With
                ' neither saved, the exec button is enabled only if the selected mini album node
                ' has type "minialbum".
                If LoadState(xbFindType.MiniAlbumFile) Then
                    DisplayType = xbFindType.MiniAlbumFile
                ElseIf LoadState(xbFindType.MiniAlbum) Then
                    DisplayType = xbFindType.MiniAlbum
                Else
                    Me.pnlVIEWBOARD.Refresh()
                    Me.cmdEXEC.Text = ""
                    Me.cmdEXEC.Enabled = False
                    Me.cmdEXEC.ImageKey = ""
                    If Not IsNothing(Me.trvMINIALBUM.SelectedNode) AndAlso CType(Me.trvMINIALBUM.SelectedNode, csTreeNode).Type = "minialbum" Then
                        Me.cmdEXEC.Text = "表示"
                        Me.cmdEXEC.Enabled = True
                        Me.cmdEXEC.ImageKey = "oparate-start"
                    End If
                    SetFormText("【ミニアルバム】")
                End If
                SetStatus("")

        End Select

        Me.tabLIBRARY.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Takes a folder icon from the first directory under the root of the application's startup
    ''' drive, which therefore must contain at least one directory. CreateExplorerTree then assigns
    ''' its own image list, so the tree ends up using that list.
    ''' </summary>
    Private Sub InitExplorer()
        ''アイコン類の設定
        Me.imlEXPLORER.Images.Clear()
        Me.imlEXPLORER.Images.Add(PlatformWinModules.GetFolderIcon(Directory.GetDirectories(Path.GetPathRoot(Application.StartupPath))(0)))
        Me.trvEXPLORER.ImageList = imlEXPLORER

        '内容の作成
        CreateExplorerTree()
    End Sub

    ''' <summary>
    ''' Builds two top nodes: Windows library folders and the computer's logical drives. Icons are
    ''' stored in a new 24-bit image list sized to the tree's item height. Library folder icons are
    ''' keyed by node Type and drive icons by drive name.
    ''' </summary>
    Private Sub CreateExplorerTree()

        Dim fii As New ImageList With {.ColorDepth = ColorDepth.Depth24Bit}
        fii.ImageSize = New Size(trvEXPLORER.ItemHeight, trvEXPLORER.ItemHeight)
        trvEXPLORER.ImageList = fii

        Dim NewNode As csTreeNode, WinUserTN As csTreeNode
        trvEXPLORER.Nodes.Clear()


        WinUserTN = New csTreeNode
        WinUserTN.Text = "Windowsライブラリ"
        WinUserTN.Type = "win_library"
        trvEXPLORER.Nodes.Add(WinUserTN)

        NewNode = New csTreeNode
        NewNode.Text = "ドキュメント"
        NewNode.Tag = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        NewNode.Type = "win_documents"
        fii.Images.Add(NewNode.Type, PlatformWinModules.GetFolderIcon(CType(NewNode.Tag, String)))
        NewNode.ImageKey = NewNode.Type
        NewNode.SelectedImageKey = NewNode.Type
        WinUserTN.Nodes.Add(NewNode)

        NewNode = New csTreeNode
        NewNode.Text = "ピクチャ"
        NewNode.Tag = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        NewNode.Type = "win_picture"
        fii.Images.Add(NewNode.Type, PlatformWinModules.GetFolderIcon(CType(NewNode.Tag, String)))
        NewNode.ImageKey = NewNode.Type
        NewNode.SelectedImageKey = NewNode.Type
        WinUserTN.Nodes.Add(NewNode)

        NewNode = New csTreeNode
        NewNode.Text = "ミュージック"
        NewNode.Tag = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        NewNode.Type = "win_music"
        fii.Images.Add(NewNode.Type, PlatformWinModules.GetFolderIcon(CType(NewNode.Tag, String)))
        NewNode.ImageKey = NewNode.Type
        NewNode.SelectedImageKey = NewNode.Type
        WinUserTN.Nodes.Add(NewNode)

        WinUserTN = New csTreeNode
        WinUserTN.Text = "コンピューター"
        WinUserTN.Type = "win_mycomputer"
        trvEXPLORER.Nodes.Add(WinUserTN)

        ' Each drive node is filled with its first level of subfolders straight away. Deeper
        ' levels are added when a node is selected.
        Dim DriveLetters As String() = Directory.GetLogicalDrives()
        Dim di As DriveInfo
        For Each letter As String In DriveLetters
            di = New DriveInfo(letter)
            fii.Images.Add(di.Name, PlatformWinModules.GetFolderIcon(di.Name))
            NewNode = New csTreeNode
            ' VolumeLabel throws on a drive that is not ready, so such drives show their root path
            ' instead. Mid removes the trailing separator. Example: "C:\" labelled "System" shows
            ' as "System(C:)"; an unready "D:\" shows as "D:\(D:)".
            If di.IsReady Then
                NewNode.Text = di.VolumeLabel & "(" & Mid(di.Name, 1, Len(di.Name) - 1) & ")"
            Else
                NewNode.Text = di.Name & "(" & Mid(di.Name, 1, Len(di.Name) - 1) & ")"
            End If
            NewNode.Tag = di.Name
            NewNode.Type = "win_drive"
            NewNode.ImageKey = di.Name
            NewNode.SelectedImageKey = di.Name
            WinUserTN.Nodes.Add(NewNode)
            CrtExp(NewNode, letter)
        Next


    End Sub

    ''' <summary>
    ''' Adds one level of child nodes for the folders directly under dir. An IOException, such as
    ''' from a drive that is not ready, adds nothing silently. Any other exception shows its message
    ''' and then adds nothing, because Dirs stays Nothing.
    ''' </summary>
    Private Sub CrtExp(ByVal parent As csTreeNode, ByVal dir As String)

        Dim Dirs() As String
        Try
            Dirs = Directory.GetDirectories(dir)
        Catch ex As IOException

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        If IsNothing(Dirs) Then Exit Sub
        If Dirs.Count = 0 Then Exit Sub

        ' Child nodes appear sorted by full path using the default string comparer.
        Array.Sort(Dirs)

        Dim fii As ImageList = trvEXPLORER.ImageList
        Dim d As DirectoryInfo, ItemKey As String = "", NewNode As csTreeNode
        Dim NewNodes As New List(Of csTreeNode)

        For Each s1 As String In Dirs
            NewNode = New csTreeNode
            d = New IO.DirectoryInfo(s1)
            If (d.Attributes And (IO.FileAttributes.ReadOnly Or IO.FileAttributes.Directory Or IO.FileAttributes.Archive)) <> 0 Then
                ' Folders with the same attribute set share one icon, taken from the first such
                ' folder seen. Example: Directory alone (16) uses key "winfolder(16)", and
                ' Directory plus ReadOnly (17) uses "winfolder(17)".
                ItemKey = "winfolder(" & CInt(d.Attributes) & ")"
                If Not fii.Images.ContainsKey(ItemKey) Then
                    fii.Images.Add(ItemKey, PlatformWinModules.GetFolderIcon(s1))
                End If
                NewNode.Text = d.Name & "(取得中)"
                NewNode.Tag = s1
                NewNode.Type = "win_folder"
                NewNode.ImageKey = ItemKey
                NewNode.SelectedImageKey = ItemKey
                ' The node text ends as the bare folder name, and the full path is kept in Tag for
                ' later searches.
                NewNode.Text = d.Name
                NewNodes.Add(NewNode)
            End If

        Next

        ' All children of one folder are added in a single AddRange call.
        parent.Nodes.AddRange(NewNodes.ToArray)


    End Sub

    Private Sub trvEXPLORER_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvEXPLORER.BeforeSelect
        ' Every node in this tree must be a csTreeNode for the casts below.
        If IsNothing(e.Node) Then Exit Sub
        If CType(e.Node, csTreeNode).Type = "win_drive" Or CType(e.Node, csTreeNode).Type = "win_folder" Then

            Me.Cursor = Cursors.WaitCursor
            ' Only nodes that have no children yet are filled. A folder with no subfolders is
            ' therefore scanned again on each selection. DoEvents lets the tree repaint before the
            ' search runs.
            If e.Node.Nodes.Count = 0 Then
                CrtExp(CType(e.Node, csTreeNode), CType(e.Node.Tag, String))
                Application.DoEvents()
            End If
            Select Case CType(e.Node, csTreeNode).Type
                Case "win_drive"
                    FindFileForExplorer(xbFindType.Explorer, CType(e.Node.Tag, String))

                Case "win_folder"
                    FindFileForExplorer(xbFindType.Explorer, CType(e.Node.Tag, String))

            End Select
            Me.Cursor = Cursors.Default

        End If
        ' Every selected node is expanded, whatever its type.
        e.Node.Expand()
    End Sub

    Private Function FindFileForExplorer(ByVal FindType As xbFindType, ByVal path As String) As Boolean
        ' Searches without user options.
        Return FindFileForExplorer(FindType, path, Nothing)
    End Function

    ''' <summary>
    ''' Searches the single folder path with the current project's paths. On success, AllItemCount
    ''' is the number of files found and DisplayItemCount is what DispFindFile reports as shown. On
    ''' failure both counts become 0, the list is left unchanged and False is returned.
    ''' </summary>
    Private Function FindFileForExplorer(ByVal FindType As xbFindType, ByVal path As String, ByVal UserOption As UserOptionInfo) As Boolean
        Dim s As New clsSearch
        s.ProjectConfigPath = CurrentProjectPath
        s.LibraryPath = CurrentProjectLibraryFolder
        s.LinkPath = CurrentProjectLinkFolder
        s.FilterPath = CurrentProjectFilterFolder
        With s
            .Dir = New String() {path}
            .FindType = FindType
            If s.SearchExplorer(True, True) Then
                Dim fi() As csFileInfo = s.dsFileInfo
                AllItemCount = fi.Count
                DisplayItemCount = DispFindFile(FindType, fi, UserOption, False)
                Return True
            Else
                AllItemCount = 0
                DisplayItemCount = 0
                Return False
            End If
        End With
    End Function

    ''' <summary>
    ''' Middle-button clicks in the library tree use the same handling as the tab strip.
    ''' </summary>
    Private Sub trvLIBRARY_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvLIBRARY.MouseDown
        MiddleButtonClickProc(e)
    End Sub

End Class
