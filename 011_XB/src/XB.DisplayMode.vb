' Switches the main form between its display modes (none, library, viewer, explorer and the
' network board view) and saves project state. ChangeDisplayMode sets menu checks, toolbar
' buttons, TableLayoutPanel3 rows and which hosted view fills column 1, row 3. Leaving library
' mode records the library-tree and file-info panel states in the Last* fields, and entering
' library mode restores them from there. SaveProject writes window and panel settings to the
' project config file. It then calls SaveMainCatalog and WriteMiniAlbumInfo, so settings, catalog
' lists and the mini album tree are written in that order.
Option Strict Off
Option Explicit On

Imports csCore
Imports csCore.Forms
Imports System.Xml
Imports quasaTro
Imports csView

Partial Public Class XB
    Inherits csXBForm

    '画面表示状態を常に保持

#Region "Form Objects and variable"

#End Region

    '表示ModeChange作業
    Private Sub ChangeDisplayMode(ByVal value As xbDisplayMode)

        ' Re-selecting the current mode does nothing, so no layout work is repeated. DisplayMode
        ' is updated before the switch, so code run during the switch already sees the new mode.
        If DisplayMode = value Then Return
        DisplayMode = value

        Select Case value
            ' None does not copy the current panel states into LastLibraryViewVisibleType or
            ' LastFileInfoViewVisibleType. A later switch to Library therefore restores whatever
            ' Viewer, Explorer or the network mode last recorded.
            Case xbDisplayMode.None

                '各ImageViewerへ移動
                mnuMODE_LIBRARY.Checked = False
                mnuMODE_VIEWER.Checked = False
                mnuMODE_DANBOORU.Checked = False
                ' Height 0 collapses rows 1 and 2; Library mode gives row 2 the MainToolBarHeight
                ' instead.
                Me.TableLayoutPanel3.RowStyles(1).Height = 0
                Me.TableLayoutPanel3.RowStyles(2).Height = 0
                Me.LibraryViewVisibleType = xbLibraryViewVisibleType.Hidden
                Me.FileInfoViewVisibleType = xbFileInfoViewVisibleType.Hidden
                Me.LibraryViewDispSet(Me.LibraryViewVisibleType)
                Me.FileInfoViewDispSet(Me.FileInfoViewVisibleType)

            Case xbDisplayMode.Library

                mnuMODE_LIBRARY.Checked = True
                mnuMODE_VIEWER.Checked = False
                mnuMODE_DANBOORU.Checked = False

                Me.TableLayoutPanel3.RowStyles(1).Height = 0
                Me.TableLayoutPanel3.RowStyles(2).Height = Me.MainToolBarHeight

                'ToolStripButtonの有効化
                Me.tsbTREEVISIBLE.Enabled = True
                Me.tsbDETAILDISP.Enabled = True
                ' The view-change button is enabled only when at least one of the detail or tile
                ' view modes is allowed.
                If Me.UseViewMode_Win_Detail = True OrElse Me.UseViewMode_Win_Tile = True Then
                    Me.tsbVIEWCHANGE.Enabled = True
                Else
                    Me.tsbVIEWCHANGE.Enabled = False
                End If
                Me.TrackBar1.Enabled = True
                Me.tsbEDIT_PICTURE.Enabled = True

                Me.Cursor = Cursors.WaitCursor
                Me.Processing = True

                ' The panel is hidden and its layout suspended while child visibility changes;
                ' ResumeLayout and Visible = True below undo this in reverse order.
                Me.TableLayoutPanel3.Visible = False
                Me.TableLayoutPanel3.SuspendLayout()

                ' Restores the panel states saved by the Viewer, Explorer or network case when
                ' Library mode was left.
                Me.LibraryViewVisibleType = LastLibraryViewVisibleType
                Me.FileInfoViewVisibleType = LastFileInfoViewVisibleType

                '各ImageViewerを非表示に設定
                Me.LibraryViewDispSet(Me.LibraryViewVisibleType)
                Me.FileInfoViewDispSet(Me.FileInfoViewVisibleType)
                Me.PictureView.Visible = False
                Me.PreviewView1.Visible = False
                Me.ExplorerView1.Visible = False
                Me.NetDanbooruView1.Visible = False

                Me.TableLayoutPanel3.ResumeLayout()
                Me.TableLayoutPanel3.Visible = True

                '選択アイテムの状態表示をクリアする
                Me.SelectedItemReset(True, True)

                'スクロールバーをリセットする
                If IsNothing(dsCurrentBmp) = False Then
                    ' dsCurrentBmp can be Nothing here, and then the scroll bar is left as it is.
                    ' Otherwise it is rebuilt from the item count with no find type.
                    SetScrollBar(dsCurrentBmp.Count, xbFindType.None)
                End If

                Me.Processing = False
                Me.ActiveControl = Me.pnlVIEWBOARD
                Me.Cursor = Cursors.Default

            Case xbDisplayMode.Viewer

                mnuMODE_LIBRARY.Checked = False
                mnuMODE_VIEWER.Checked = True
                mnuMODE_DANBOORU.Checked = False

                '各ToolstripButtonの有効化
                Me.tsbTREEVISIBLE.Enabled = False
                Me.tsbDETAILDISP.Enabled = False
                Me.tsbVIEWCHANGE.Enabled = False
                Me.TrackBar1.Enabled = False
                Me.tsbEDIT_PICTURE.Enabled = False

                Me.Cursor = Cursors.WaitCursor
                Me.Processing = True

                Me.TableLayoutPanel3.Visible = False

                ' Every non-library mode resets tabLIBRARY to its first tab.
                Me.tabLIBRARY.SelectedIndex = 0

                Me.vsbFLP.Visible = False
                Me.PictureView.Visible = False
                Me.ExplorerView1.Visible = False
                Me.NetDanbooruView1.Visible = False
                Me.TableLayoutPanel3.SuspendLayout()

                '該当のビューモードを表示設定にする
                Me.PreviewView1.Visible = False
                ' Suspend stays True while the preview control is docked and sized, and is cleared
                ' just before InitForm.
                Me.PreviewView1.Suspend = True
                Me.PreviewView1.SuspendLayout()
                Me.PreviewView1.BringToFront()
                Me.PreviewView1.Dock = DockStyle.Fill
                Me.PreviewView1.Location = New Point(0, 0)
                Me.PreviewView1.Margin = New Padding(Me.CurrentPCLPadding)
                ' Column 1, row 3 is the cell shared by PreviewView1, ExplorerView1 and
                ' NetDanbooruView1. Only the one brought to front and made visible is shown.
                Me.TableLayoutPanel3.SetColumn(Me.PreviewView1, 1)
                Me.TableLayoutPanel3.SetRow(Me.PreviewView1, 3)
                Me.PreviewView1.FormSize = New Size(pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)
                Me.PreviewView1.BackColor = Color.Transparent
                Me.PreviewView1.ContextMenuStrip = Me.ctmPICTURE


                '各パネル類を非表示にする
                Me.LastLibraryViewVisibleType = Me.LibraryViewVisibleType
                Me.LibraryViewDispSet(xbLibraryViewVisibleType.Hidden)
                Me.LastFileInfoViewVisibleType = Me.FileInfoViewVisibleType
                Me.FileInfoViewDispSet(xbFileInfoViewVisibleType.Hidden)

                Me.PreviewView1.ResumeLayout()
                Me.TableLayoutPanel3.ResumeLayout()

                Me.PreviewView1.Suspend = False
                ' Requires trvLIBRARY to have a selected node, since its Index is read directly.
                ' Indexes 0 to 2 pass through unchanged; any other index, for example 3, falls
                ' back to InitForm(0).
                Select Case Me.trvLIBRARY.SelectedNode.Index
                    Case 0
                        Me.PreviewView1.InitForm(0)
                    Case 1
                        Me.PreviewView1.InitForm(1)
                    Case 2
                        Me.PreviewView1.InitForm(2)
                    Case Else
                        Me.PreviewView1.InitForm(0)
                End Select

                Me.PreviewView1.SetRootScrollBar(-1, -1)
                Me.PreviewView1.SetThumbnailScrollBar(-1, -1)

                Me.PreviewView1.Visible = True
                Me.TableLayoutPanel3.Visible = True

                '選択アイテムの状態表示をクリアする
                Me.SelectedItemReset(True, True)

                Me.Processing = False
                Me.ActiveControl = PreviewView1
                Me.Cursor = Cursors.Default

            Case xbDisplayMode.Explorer

                mnuMODE_LIBRARY.Checked = False
                mnuMODE_VIEWER.Checked = False
                ' No menu item is checked in Explorer mode, because only Library, Viewer and the
                ' network mode have one.
                mnuMODE_DANBOORU.Checked = False

                '各ToolstripButtonの有効化
                Me.tsbTREEVISIBLE.Enabled = False
                Me.tsbDETAILDISP.Enabled = False
                Me.tsbVIEWCHANGE.Enabled = False
                Me.TrackBar1.Enabled = False
                Me.tsbEDIT_PICTURE.Enabled = False

                Me.Cursor = Cursors.WaitCursor
                Me.Processing = True

                Me.TableLayoutPanel3.Visible = False

                Me.tabLIBRARY.SelectedIndex = 0
                Me.vsbFLP.Visible = False
                Me.PictureView.Visible = False
                Me.PreviewView1.Visible = False
                Me.NetDanbooruView1.Visible = False
                Me.TableLayoutPanel3.SuspendLayout()

                '各パネル類を非表示にする
                Me.LastLibraryViewVisibleType = Me.LibraryViewVisibleType
                Me.LibraryViewDispSet(xbLibraryViewVisibleType.Hidden)
                Me.LastFileInfoViewVisibleType = Me.FileInfoViewVisibleType
                Me.FileInfoViewDispSet(xbFileInfoViewVisibleType.Hidden)

                ' Unlike the preview view, the explorer view is placed in its cell before the
                ' table layout resumes, and it is configured after the panel is shown again.
                Me.TableLayoutPanel3.SetColumn(Me.ExplorerView1, 1)
                Me.TableLayoutPanel3.SetRow(Me.ExplorerView1, 3)

                Me.TableLayoutPanel3.ResumeLayout()
                Me.TableLayoutPanel3.Visible = True

                '該当のビューモードを表示設定にする
                Me.ExplorerView1.Visible = False
                Me.ExplorerView1.Suspend = True
                Me.ExplorerView1.SuspendLayout()
                Me.ExplorerView1.BringToFront()
                Me.ExplorerView1.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom, AnchorStyles)
                Me.ExplorerView1.Location = New Point(0, 0)
                Me.ExplorerView1.Margin = New Padding(Me.CurrentPCLPadding)
                Me.ExplorerView1.FormSize = New Size(pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)

                ' Suspend is cleared before ResumeLayout and InitForm. InitForm runs on every
                ' entry into Explorer mode, whereas the network view initializes only once.
                Me.ExplorerView1.Suspend = False
                Me.ExplorerView1.ContextMenuStrip = Me.ctmPICTURE

                Me.ExplorerView1.ResumeLayout()
                Me.ExplorerView1.LibraryPath = Me.CurrentProjectLibraryFolder
                Me.ExplorerView1.OwnerForm = Me
                Me.ExplorerView1.InitForm()

                Me.ExplorerView1.Visible = True

                '選択アイテムの状態表示をクリアする
                Me.SelectedItemReset(True, True)

                Me.Processing = False
                Me.ActiveControl = Me.ExplorerView1
                Me.Cursor = Cursors.Default

            Case xbDisplayMode.Danbooru

                mnuMODE_LIBRARY.Checked = False
                mnuMODE_VIEWER.Checked = False
                mnuMODE_DANBOORU.Checked = True

                '各ToolstripButtonの有効化
                Me.tsbTREEVISIBLE.Enabled = False
                Me.tsbDETAILDISP.Enabled = False
                Me.tsbVIEWCHANGE.Enabled = False
                Me.TrackBar1.Enabled = False
                Me.tsbEDIT_PICTURE.Enabled = False

                Me.Cursor = Cursors.WaitCursor
                Me.Processing = True

                Me.TableLayoutPanel3.Visible = False

                Me.tabLIBRARY.SelectedIndex = 0
                Me.vsbFLP.Visible = False
                Me.PictureView.Visible = False
                Me.ExplorerView1.Visible = False
                Me.PreviewView1.Visible = False
                Me.TableLayoutPanel3.SuspendLayout()

                '各パネル類を非表示にする
                Me.LastLibraryViewVisibleType = Me.LibraryViewVisibleType
                Me.LibraryViewDispSet(xbLibraryViewVisibleType.Hidden)
                Me.LastFileInfoViewVisibleType = Me.FileInfoViewVisibleType
                Me.FileInfoViewDispSet(xbFileInfoViewVisibleType.Hidden)

                Me.TableLayoutPanel3.SetColumn(Me.NetDanbooruView1, 1)
                Me.TableLayoutPanel3.SetRow(Me.NetDanbooruView1, 3)

                Me.TableLayoutPanel3.ResumeLayout()
                Me.TableLayoutPanel3.Visible = True

                '該当のビューモードを表示設定にする
                Me.NetDanbooruView1.Visible = False
                Me.NetDanbooruView1.Suspend = True
                Me.NetDanbooruView1.SuspendLayout()
                Me.NetDanbooruView1.BringToFront()
                Me.NetDanbooruView1.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom, AnchorStyles)
                Me.NetDanbooruView1.Location = New Point(0, 0)
                Me.NetDanbooruView1.Margin = New Padding(Me.CurrentPCLPadding)
                Me.NetDanbooruView1.FormSize = New Size(pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)

                Me.NetDanbooruView1.Suspend = False
                Me.NetDanbooruView1.ContextMenuStrip = Me.ctmPICTURE

                Me.NetDanbooruView1.ResumeLayout()
                Me.NetDanbooruView1.grpCONTENTS.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles)
                ' Each size is derived from the one set before it, so the order matters. For a
                ' form 1280 wide, pnlCONTENTS becomes 1030 wide, grpCONTENTS 1020, and
                ' pnlVIEWBOARD 935 wide and 16 shorter than grpCONTENTS.
                Me.NetDanbooruView1.pnlCONTENTS.Size = New Size(Me.Width - 250, Me.NetDanbooruView1.pnlCONTENTS.Size.Height)
                Me.NetDanbooruView1.grpCONTENTS.Size = New Size(Me.NetDanbooruView1.pnlCONTENTS.Size.Width - 10, Me.NetDanbooruView1.grpCONTENTS.Size.Height)
                Me.NetDanbooruView1.pnlVIEWBOARD.Size = New Size(Me.NetDanbooruView1.pnlCONTENTS.Size.Width - 95, Me.NetDanbooruView1.grpCONTENTS.Size.Height - 16)
                Me.NetDanbooruView1.pnlCONTENTS.Location = New Point(235, 35)

                ' Always uses entry 0 of GlobalResource.NetLists, so that list must have at least
                ' one entry. The ID and folder are reassigned on every entry into this mode.
                Me.NetDanbooruView1.NetID = GlobalResource.NetLists(0).ID
                Me.NetDanbooruView1.NetFolderPath = Me.CurrentProjectNetFolder

                ' ListSet and InitForm run only on the first entry into this mode. The flag keeps
                ' the view's lists and state on later entries.
                If Me.isDanbooruViewInit = False Then
                    Me.NetDanbooruView1.ListSet()
                    Me.NetDanbooruView1.InitForm()
                    Me.isDanbooruViewInit = True
                End If

                Me.NetDanbooruView1.Visible = True

                '選択アイテムの状態表示をクリアする
                Me.SelectedItemReset(True, True)

                Me.Processing = False
                ' Focus goes to the search word box so the user can type a query at once.
                Me.ActiveControl = Me.NetDanbooruView1.cobSEARCH_WORD
                Me.Cursor = Cursors.Default

        End Select

        ' Picture tools follow DisplayType, not the mode just chosen. They are disabled for None,
        ' Explorer, Danbooru, Maintenance and Library_Setting and enabled otherwise, and this
        ' check also runs for the None mode.
        Select Case Me.DisplayType
            Case xbFindType.None, xbFindType.Explorer, xbFindType.Danbooru, xbFindType.Maintenance, xbFindType.Library_Setting
                Me.PictureToolEnabledControl(False)
            Case Else
                Me.PictureToolEnabledControl(True)
        End Select

    End Sub

    ''Currentの情報をProjectに保存する
    Private Sub SaveProject()

        ' Without a project path nothing is written, including the catalogs and the mini album
        ' file.
        If Len(CurrentProjectPath) = 0 Then Return

        '各情報をメインファイルに格納
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Project Version", Application.ProductVersion.ToString)
        ' A fixed readable-version string is written next to the running product version.
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Project Readerble Version", "1.8.1.0")
        ' Any border style other than None is recorded as sizable.
        Select Case Me.FormBorderStyle
            Case System.Windows.Forms.FormBorderStyle.Sizable
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Window BorderStyle", "sizable")
            Case System.Windows.Forms.FormBorderStyle.None
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Window BorderStyle", "none")
            Case Else
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Window BorderStyle", "sizable")
        End Select
        Select Case Me.WindowState
            Case FormWindowState.Normal
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Window State", "normal")
            Case FormWindowState.Maximized
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Window State", "maximized")
            ' A minimized window is recorded as normal, so only normal or maximized are ever
            ' saved.
            Case FormWindowState.Minimized
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Window State", "normal")
        End Select
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Window Width", CStr(Me.Width))
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Window Height", CStr(Me.Height))
        ' The left and right column widths are read from TableLayoutPanel3 at the indexes held by
        ' LeftContainerIndex and RightContainerIndex.
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Left Container Size", CStr(Me.TableLayoutPanel3.ColumnStyles(Me.LeftContainerIndex).Width))
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Right Container Size", CStr(Me.TableLayoutPanel3.ColumnStyles(Me.RightContainerIndex).Width))

        If Me.MenuStrip1.Visible = True Then
            Call CatalogModules.WriteConfig(CurrentProjectPath, "Menu Visible", "true")
        Else
            Call CatalogModules.WriteConfig(CurrentProjectPath, "Menu Visible", "false")
        End If

        ' A value outside these three cases writes nothing for this key; the same holds for the
        ' file info key below.
        Select Case Me.LibraryViewVisibleType
            Case xbLibraryViewVisibleType.Hidden
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Library Tree Visible", "hidden")
            Case xbLibraryViewVisibleType.Show_1
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Library Tree Visible", "show_1")
            Case xbLibraryViewVisibleType.Show_2
                Call CatalogModules.WriteConfig(CurrentProjectPath, "Library Tree Visible", "show_2")
        End Select

        Select Case Me.FileInfoViewVisibleType
            Case xbFileInfoViewVisibleType.Hidden
                Call CatalogModules.WriteConfig(CurrentProjectPath, "File Info Visible", "hidden")
            Case xbFileInfoViewVisibleType.Show_1
                Call CatalogModules.WriteConfig(CurrentProjectPath, "File Info Visible", "show_1")
            Case xbFileInfoViewVisibleType.Show_2
                Call CatalogModules.WriteConfig(CurrentProjectPath, "File Info Visible", "show_2")
        End Select

        Call CatalogModules.WriteConfig(CurrentProjectPath, "Last Album Name", CurrentAlbumName)
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Last Album DirectoryName", Me.CurrentAlbumDirectoryName)
        Call CatalogModules.WriteConfig(CurrentProjectPath, "PCL Size", CStr(ProjectPclSize))
        Call CatalogModules.WriteConfig(CurrentProjectPath, "Current MA FileName", CurrentMiniAlbumFileName)

        ' The catalog lists and the mini album tree are saved only after the config values.
        Call SaveMainCatalog()
        Call WriteMiniAlbumInfo()


    End Sub

    ''' <summary>
    ''' Writes each in-memory list to the project data folder, one call per list. The mini album
    ''' list goes to the mini album folder instead.
    ''' </summary>
    Private Sub SaveMainCatalog()
        'メインカタログに書き込み

        Call ProjectEdit.WriteAlbumGroupInfo(CurrentProjectDataFolder, AlbumGroupList)
        Call ProjectEdit.WriteAlbumInfo(CurrentProjectDataFolder, AlbumList)
        Call ProjectEdit.WriteTagGroupInfo(CurrentProjectDataFolder, TagGroupList)
        Call ProjectEdit.WriteTagInfo(CurrentProjectDataFolder, TagList)
        Call ProjectEdit.WriteQueueGroupInfo(CurrentProjectDataFolder, QueueGroupList)
        Call ProjectEdit.WriteQueueInfo(CurrentProjectDataFolder, QueueList)
        Call ProjectEdit.WriteKeywordInfo(CurrentProjectDataFolder, KeywordList)
        Call ProjectEdit.WriteExtInfo(CurrentProjectDataFolder, ExtList)
        Call ProjectEdit.WriteSizeInfo(CurrentProjectDataFolder, SizeList)

        Call ProjectEdit.WriteMiniAlbumListInfo(Me.CurrentProjectMaFolder, Me.MAList)

    End Sub

    Private Sub WriteMiniAlbumInfo()

        ' The folder is created first because the mini album file is created inside it.
        If Not System.IO.Directory.Exists(CurrentProjectMaFolder) Then
            System.IO.Directory.CreateDirectory(CurrentProjectMaFolder)
        End If

        Dim xmlFilePath As String = CurrentProjectMaFolder & "/" & CurrentMiniAlbumFileName
        Dim mast As New CatalogEdit(xmlFilePath)
        ' Create is called so that the file exists before Load reads it.
        Call mast.Create()
        Dim ma As New XmlDocument
        ' With no resolver, Load does not fetch external resources referenced by the file.
        ma.XmlResolver = Nothing
        Call ma.Load(xmlFilePath)
        ' RemoveAll clears the root's children and attributes, so the saved content is rebuilt
        ' entirely from the tree.
        ma.Item("root").RemoveAll()
        Dim maNode As XmlElement = ma.CreateElement("node")
        ' Requires trvMINIALBUM to have at least one top-level node. WriteMiniAlbumInfoS fills
        ' maNode starting from the first one, cast to csTreeNode.
        Call WriteMiniAlbumInfoS(CType(Me.trvMINIALBUM.Nodes(0), csTreeNode), ma, maNode)
        ' The whole tree goes under a single "node" element below root.
        Call ma.Item("root").AppendChild(maNode)
        'END:ミニアルバムを保存する。
        Call ma.Save(xmlFilePath)

    End Sub

End Class
