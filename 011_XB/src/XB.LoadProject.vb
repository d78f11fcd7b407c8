' Loads a saved project into the main XB form. After a version check, it hides the form and shows
' a splash form with a progress bar. It resets the display state, the selection stacks and the
' view-board bitmaps, then works out the project's folder layout from the project file path and
' creates any missing subfolders and empty data files. It regenerates several setting files and
' applies the window, layout and view-mode settings from the project config. Album, tag, queue,
' keyword, extension, size and mini-album data are then loaded into shared lists, the album list
' is shown, and the optional library catalog manager receives those same lists before the last
' open album is reopened.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports csCore
Imports csCore.AssemblyModules
Imports csCore.CatalogModules
Imports csCore.CoreModules
Imports csCore.ConfigModules
Imports csCore.DictionaryModules
Imports csCore.GlobalResource
Imports csCore.ImageModules
Imports csCore.IniModules
Imports csCore.ModulesXAF
Imports csCore.ProjectEdit
Imports csCore.TextModules
Imports csCore.WinWindowModules
Imports csCore.xbPrint

Partial Public Class XB
    Inherits csCore.Forms.csXBForm
    ''' <summary>
    ''' Returns False only when the version check rejects the project; otherwise it runs every stage
    ''' in order and returns True. Later stages read fields set by earlier ones (folder paths,
    ''' loaded lists, LoadAsync), so reordering stages can leave them reading values from the
    ''' previous project.
    ''' </summary>
    Private Function LoadProject(ByVal ProjectPath As String) As Boolean
        'プロジェクトの内容を読み込む

        '古いバージョンのプロジェクトは読み込みをしない
        If CheckProjectVersion(ProjectPath) = False Then
            ' Returning here comes before any form, field or file is touched, so the currently
            ' loaded state stays as it was.
            Return False
        End If

        ' Holding Shift only produces this message; nothing else in this method checks the
        ' modifier keys.
        If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
            MsgBox("Shiftキーが押されています。")
        End If

        ' The form stays hidden during loading and is shown again at the end only in window mode.
        Me.Visible = False

        frmSplash = New csCore.SplashForm

        frmSplash.prgValue = 0
        ' The bar's maximum matches the PerformStep calls: fifteen always run, and one more runs
        ' when a last album name is saved, giving 17 or 18. The step taken when LCM is enabled is
        ' not counted here. The value is read from CurrentProjectPath, as are the later settings;
        ' only the project name below is read from ProjectPath.
        If Len(csCore.CatalogModules.ReadConfig(CurrentProjectPath, "Last Album DirectoryName")) = 0 Then
            frmSplash.prgMaximum = 17
        Else
            frmSplash.prgMaximum = 18
        End If

        frmSplash.Text = "プロジェクトを読み込んでいます"

        frmSplash.Show(Me)

        frmSplash.Msg = "情報初期化中・・・"

        DisplayType = csCore.xbFindType.None

        ' Clearing the saved display states first means the album view saved further down becomes
        ' the first entry for the new project.
        hasDispState.Clear()

        ' Forces a collection right after the previous project's display state is dropped, so its
        ' memory can be reclaimed before new data loads.
        System.GC.Collect()

        ClearDisp()

        ' LoadAsync stays True for the rest of the load and is passed to DispAlbumFile when the
        ' last album is reopened.
        LoadAsync = True
        frmSplash.PerformStep()

        frmSplash.Msg = "画面初期化中・・・"

        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.MinimumSize = New System.Drawing.Size(600, 480)
        ' In Windows Forms a MaximumSize of 0 by 0 means no upper limit, so only the 600 by 480
        ' minimum applies.
        Me.MaximumSize = New System.Drawing.Size(0, 0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable

        TableLayoutPanel3.Visible = True

        TableLayoutPanel3.RowStyles(1).Height = MainToolBarHeight
        mnuMENU_EDIT.Visible = True
        mnuDISP.Visible = True
        mnuMODE.Visible = True
        mnuTOOL.Visible = True
        mnuWINDOW.Visible = True
        ToolStrip1.Visible = True

        'SelectStack初期化
        SelectStackNo = 1
        ' Five fresh stack lists replace whatever the previous project held. SelectStackChange(1,
        ' True) then makes stack 1 the active one, with SelectStackNo already set to match.
        CurrentSelectStackFiles = New System.Collections.Generic.List(Of csCore.csFileInfo)
        SelectStackFiles1 = New System.Collections.Generic.List(Of csCore.csFileInfo)
        SelectStackFiles2 = New System.Collections.Generic.List(Of csCore.csFileInfo)
        SelectStackFiles3 = New System.Collections.Generic.List(Of csCore.csFileInfo)
        SelectStackFiles4 = New System.Collections.Generic.List(Of csCore.csFileInfo)
        SelectStackFiles5 = New System.Collections.Generic.List(Of csCore.csFileInfo)
        SelectStackChange(1, True)

        frmSplash.PerformStep()

        frmSplash.Msg = "ビューボード初期化中・・・"
        ' The bitmaps from the previous project are released before LoadViewBoard builds new ones
        ' further down.
        ImageClose(CurrentViewBoardBitmap)

        ImageClose(CurrentBackGroundBitmap)

        ImageClose(ProjectViewBoardBitmap)

        frmSplash.PerformStep()

        '各フォルダがない場合は作っておく
        frmSplash.Msg = "プロジェクト情報読込中・・・"
        ' The project name comes from the file being opened, and the title is refreshed right
        ' after.
        CurrentProjectName = ReadConfig(ProjectPath, "Project Name")
        SetFormText("")

        ' The project folder is the path up to its last separator, e.g.
        ' "C:\Photos\MyProj\project.ini" gives "C:\Photos\MyProj". ProjectPath must contain a
        ' separator: with none, InStrRev returns 0 and Mid is given a length of -1, which it
        ' rejects.
        CurrentProjectFolder = Mid(ProjectPath, 1, InStrRev(ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
        ' Subfolder paths append "/" to a folder found with the platform separator. Windows
        ' accepts both separators, so mixed paths such as "C:\Photos\MyProj/data" still resolve.
        CurrentProjectDataFolder = CurrentProjectFolder & "/data"
        CurrentProjectFilterFolder = CurrentProjectFolder & "/filter"
        CurrentProjectHashFolder = CurrentProjectFolder & "/hash"
        CurrentProjectTagKeymapFolder = CurrentProjectFolder & "/tagkeymap"
        CurrentProjectTagClickerFolder = CurrentProjectFolder & "/tagclicker"
        CurrentProjectLibraryFolder = CurrentProjectFolder & "/library"
        CurrentProjectLinkFolder = CurrentProjectFolder & "/link"
        CurrentProjectTemporaryFolder = CurrentProjectFolder & "/temporary"
        CurrentProjectThumbFolder = CurrentProjectFolder & "/thumb"
        CurrentProjectMaFolder = CurrentProjectFolder & "/ma"
        CurrentProjectIndexFolder = CurrentProjectFolder & "/index"
        CurrentProjectNetFolder = CurrentProjectFolder & "/net"
        CurrentProjectSettingFolder = CurrentProjectFolder & "/setting"
        CurrentProjectTrushFolder = CurrentProjectFolder & "/trush"
        CurrentProjectUnknownFolder = CurrentProjectFolder & "/unknown"
        ' Each folder is created only when missing, so existing contents are never touched. The
        ' index subfolders are checked after the index folder itself.
        If Directory.Exists(CurrentProjectDataFolder) = False Then
            Directory.CreateDirectory(CurrentProjectDataFolder)
        End If
        If Directory.Exists(CurrentProjectFilterFolder) = False Then
            Directory.CreateDirectory(CurrentProjectFilterFolder)
        End If
        If Directory.Exists(CurrentProjectHashFolder) = False Then
            Directory.CreateDirectory(CurrentProjectHashFolder)
        End If
        If Directory.Exists(CurrentProjectTagKeymapFolder) = False Then
            Directory.CreateDirectory(CurrentProjectTagKeymapFolder)
        End If
        If Directory.Exists(CurrentProjectTagClickerFolder) = False Then
            Directory.CreateDirectory(CurrentProjectTagClickerFolder)
        End If
        If Directory.Exists(CurrentProjectLibraryFolder) = False Then
            Directory.CreateDirectory(CurrentProjectLibraryFolder)
        End If
        If Directory.Exists(CurrentProjectLinkFolder) = False Then
            Directory.CreateDirectory(CurrentProjectLinkFolder)
        End If
        If Directory.Exists(CurrentProjectTemporaryFolder) = False Then
            Directory.CreateDirectory(CurrentProjectTemporaryFolder)
        End If
        If Directory.Exists(CurrentProjectThumbFolder) = False Then
            Directory.CreateDirectory(CurrentProjectThumbFolder)
        End If
        If Directory.Exists(CurrentProjectMaFolder) = False Then
            Directory.CreateDirectory(CurrentProjectMaFolder)
        End If
        If Directory.Exists(CurrentProjectIndexFolder) = False Then
            Directory.CreateDirectory(CurrentProjectIndexFolder)
        End If
        If Directory.Exists(CurrentProjectIndexFolder & "/keyword") = False Then
            Directory.CreateDirectory(CurrentProjectIndexFolder & "/keyword")
        End If
        If Directory.Exists(CurrentProjectIndexFolder & "/tag") = False Then
            Directory.CreateDirectory(CurrentProjectIndexFolder & "/tag")
        End If
        If Directory.Exists(CurrentProjectIndexFolder & "/queue") = False Then
            Directory.CreateDirectory(CurrentProjectIndexFolder & "/queue")
        End If
        If Directory.Exists(CurrentProjectNetFolder) = False Then
            Directory.CreateDirectory(CurrentProjectNetFolder)
        End If
        If Directory.Exists(CurrentProjectSettingFolder) = False Then
            Directory.CreateDirectory(CurrentProjectSettingFolder)
        End If
        If Directory.Exists(CurrentProjectTrushFolder) = False Then
            Directory.CreateDirectory(CurrentProjectTrushFolder)
        End If
        If Directory.Exists(CurrentProjectUnknownFolder) = False Then
            Directory.CreateDirectory(CurrentProjectUnknownFolder)
        End If

        'データファイル不足の時のためデータファイルはからっぽのものを生成しておく
        If System.IO.File.Exists(CurrentProjectDataFolder & "/albummanager.xif") = False Then
            ' A missing manager file is replaced by a minimal appSettings document with a single
            ' placeholder key, so later loaders always find a parseable file. Existing files are
            ' left as they are.
            Using st1 As StreamWriter = System.IO.File.CreateText(CurrentProjectDataFolder & "/albummanager.xif")
                st1.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
                st1.WriteLine("<configuration>")
                st1.WriteLine("  <appSettings>")
                st1.WriteLine("    <add key=""none"" value=""none"" />")
                st1.WriteLine("  </appSettings>")
                st1.WriteLine("</configuration>")
            End Using
        End If
        If System.IO.File.Exists(CurrentProjectDataFolder & "/tagmanager.xif") = False Then
            Using st1 As StreamWriter = System.IO.File.CreateText(CurrentProjectDataFolder & "/tagmanager.xif")
                st1.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
                st1.WriteLine("<configuration>")
                st1.WriteLine("  <appSettings>")
                st1.WriteLine("    <add key=""none"" value=""none"" />")
                st1.WriteLine("  </appSettings>")
                st1.WriteLine("</configuration>")
            End Using
        End If
        If System.IO.File.Exists(CurrentProjectDataFolder & "/queuemanager.xif") = False Then
            Using st1 As StreamWriter = System.IO.File.CreateText(CurrentProjectDataFolder & "/queuemanager.xif")
                st1.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
                st1.WriteLine("<configuration>")
                st1.WriteLine("  <appSettings>")
                st1.WriteLine("    <add key=""none"" value=""none"" />")
                st1.WriteLine("  </appSettings>")
                st1.WriteLine("</configuration>")
            End Using
        End If

        '毎回新規で作成する
        If System.IO.File.Exists(CurrentProjectSettingFolder & "/sortdef.xaf") = True Then
            System.IO.File.Delete(CurrentProjectSettingFolder & "/sortdef.xaf")
        End If
        CreateDefaultSortXAF(CurrentProjectSettingFolder)
        If System.IO.File.Exists(CurrentProjectSettingFolder & "/detailcolsdefinition.xaf") = True Then
            System.IO.File.Delete(CurrentProjectSettingFolder & "/detailcolsdefinition.xaf")
        End If
        CreateDetailColumnsDefinitionXAF(CurrentProjectSettingFolder)
        If System.IO.File.Exists(CurrentProjectSettingFolder & "/detailcolsdef.xaf") = True Then
            System.IO.File.Delete(CurrentProjectSettingFolder & "/detailcolsdef.xaf")
        End If
        CreateDefaultDetailColumnsXAF(CurrentProjectSettingFolder)
        CreateDefaultTagKeymapXAF(CurrentProjectTagKeymapFolder)
        CreateDefaultTagClickerXAF(CurrentProjectTagClickerFolder)

        ' The definitions are loaded only after they have been regenerated, so they always reflect
        ' freshly written defaults.
        DefaultSortInfoLoad(CurrentProjectSettingFolder)
        CreateDefaultNetListsXAF(CurrentProjectNetFolder)

        FileListViewItemDefLoad(CurrentProjectSettingFolder)
        FileListViewItemListLoad(CurrentProjectSettingFolder)

        ' Keymap and clicker lists come from their folders before the current file names are read,
        ' and the chosen files are loaded last.
        LoadTagKeymapListInfo(CurrentProjectTagKeymapFolder, TagKeymapList)
        LoadTagClickerListInfo(CurrentProjectTagClickerFolder, TagClickerList)

        LoadNetListInfo(CurrentProjectNetFolder)

        '現在のTagKeymapFileName読み込み
        CurrentTagKeymapFileName = ReadConfig(CurrentProjectPath, "Current TagKeymap FileName")
        CurrentTagClickerFileName = ReadConfig(CurrentProjectPath, "Current TagClicker FileName")

        ' If no file name is saved, the path passed here is the bare folder followed by a
        ' separator.
        TagKeyMapLoad(CurrentProjectTagKeymapFolder & "/" & CurrentTagKeymapFileName)
        TagClickerLoad(CurrentProjectTagClickerFolder & "/" & CurrentTagClickerFileName)

        frmSplash.PerformStep()

        frmSplash.Msg = "テーマを読込中・・・"
        LoadThemes()

        frmSplash.PerformStep()

        frmSplash.Msg = "フォームの外観を変更中・・・"
        mnuCLOSEPROJECT.Enabled = True

        '機能制限
        If LicenseMode = xbLicenseMode.Full OrElse LicenseMode = xbLicenseMode.Evaluation Then
            mnuFILE_PRINT.Enabled = True
        End If
        mnuITEMSELSET.Enabled = True
        mnuITEMSELCLR.Enabled = True
        Me.tabLIBRARY.Enabled = True
        ' The view starts at the library root, so moving to a parent location is disabled.
        Me.tsbLOCATIONMOVE_PARENT.Enabled = False

        'ウィンドウ設定
        Select Case ReadConfig(CurrentProjectPath, "Window BorderStyle")
            Case "sizable"
                Call SetWindowStyle(System.Windows.Forms.FormBorderStyle.Sizable)
            Case "none"
                Call SetWindowStyle(System.Windows.Forms.FormBorderStyle.None)
        End Select

        'ウィンドウの状態設定
        Select Case ReadConfig(CurrentProjectPath, "Window State")
            Case "normal"
                Me.WindowState = System.Windows.Forms.FormWindowState.Normal
            Case "maximized"
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End Select

        'ウィンドウサイズとコンテナのサイズ設定
        Dim strConfig As String

        strConfig = ReadConfig(CurrentProjectPath, "Window Width")
        ' The saved size applies only to a normal window. For example, "1024" gives Val 1024,
        ' while a maximized window keeps its size.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal AndAlso Len(strConfig) <> 0 Then
            Me.Width = Val(strConfig)
        End If

        strConfig = ReadConfig(CurrentProjectPath, "Window Height")
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal AndAlso Len(strConfig) <> 0 Then
            Me.Height = Val(strConfig)
        End If

        ' Centres the form on the primary screen; for example, a screen 1920 wide and a form 1000
        ' wide gives Left = 460. The division yields a Double that is rounded on assignment.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

        strConfig = ReadConfig(CurrentProjectPath, "Left Container Size")
        ' Val of an empty or non-numeric setting is 0, which selects the default width, so a
        ' stored "0" also falls back to the default. For example, "250" sets the width to 250. The
        ' width actually applied is then copied into LeftContainerWidth.
        If Val(strConfig) <> 0 Then
            TableLayoutPanel3.ColumnStyles.Item(LeftContainerIndex).Width = Val(strConfig)
        Else
            TableLayoutPanel3.ColumnStyles.Item(LeftContainerIndex).Width = LeftContainerDefWidth
        End If
        LeftContainerWidth = TableLayoutPanel3.ColumnStyles.Item(LeftContainerIndex).Width

        strConfig = ReadConfig(CurrentProjectPath, "Right Container Size")
        If Val(strConfig) <> 0 Then
            TableLayoutPanel3.ColumnStyles.Item(RightContainerIndex).Width = Val(strConfig)
        Else
            TableLayoutPanel3.ColumnStyles.Item(RightContainerIndex).Width = RightContainerDefWidth
        End If
        RightContainerWidth = TableLayoutPanel3.ColumnStyles.Item(RightContainerIndex).Width

        ' Only the exact string "true" shows the menu; empty or any other text hides it.
        If ReadConfig(CurrentProjectPath, "Menu Visible") = "true" Then
            Call MenuVisibleSet(True)
        Else
            Call MenuVisibleSet(False)
        End If

        ' "false" and "hidden" both mean Hidden. Values that are not listed leave
        ' LastLibraryViewVisibleType as it was.
        Select Case ReadConfig(CurrentProjectPath, "Library Tree Visible")
            Case "false"
                LastLibraryViewVisibleType = csCore.xbLibraryViewVisibleType.Hidden
            Case "hidden"
                LastLibraryViewVisibleType = csCore.xbLibraryViewVisibleType.Hidden
            Case "show_1"
                LastLibraryViewVisibleType = csCore.xbLibraryViewVisibleType.Show_1
            Case "show_2"
                LastLibraryViewVisibleType = csCore.xbLibraryViewVisibleType.Show_2
        End Select

        Select Case ReadConfig(CurrentProjectPath, "File Info Visible")
            Case "false"
                LastFileInfoViewVisibleType = csCore.xbFileInfoViewVisibleType.Hidden
            Case "hidden"
                LastFileInfoViewVisibleType = csCore.xbFileInfoViewVisibleType.Hidden
            Case "show_1"
                LastFileInfoViewVisibleType = csCore.xbFileInfoViewVisibleType.Show_1
            Case "show_2"
                LastFileInfoViewVisibleType = csCore.xbFileInfoViewVisibleType.Show_2
        End Select

        ' Both view-mode flags default to True when the setting is missing or not recognised. Tile
        ' mode is forced off regardless of config.
        Select Case ReadConfig(CurrentProjectPath, "Use ViewMode XB Thumbnail")
            Case "true"
                UseViewMode_XB_Thumbnail = True
            Case "false"
                UseViewMode_XB_Thumbnail = False
            Case Else
                UseViewMode_XB_Thumbnail = True
        End Select

        Select Case ReadConfig(CurrentProjectPath, "Use ViewMode Win Detail")
            Case "true"
                UseViewMode_Win_Detail = True
            Case "false"
                UseViewMode_Win_Detail = False
            Case Else
                UseViewMode_Win_Detail = True
        End Select
        UseViewMode_Win_Tile = False

        ' The older "true" and "false" values map to Yes and No_Item; missing or unknown values
        ' give Yes.
        Select Case ReadConfig(CurrentProjectPath, "Thumbnail Bitmap Memory")
            Case "true"
                isThumbnailBitmapMemory = xbThumbnailBitmapMemory.Yes
            Case "false"
                isThumbnailBitmapMemory = xbThumbnailBitmapMemory.No_Item
            Case "yes"
                isThumbnailBitmapMemory = xbThumbnailBitmapMemory.Yes
            Case "no_item"
                isThumbnailBitmapMemory = xbThumbnailBitmapMemory.No_Item
            Case "no_all"
                isThumbnailBitmapMemory = xbThumbnailBitmapMemory.No_ALL
            Case Else
                isThumbnailBitmapMemory = xbThumbnailBitmapMemory.Yes
        End Select

        If UseViewMode_Win_Detail = True Then
            tsbVIEWCHANGE_DETAIL.Visible = True
        Else
            tsbVIEWCHANGE_DETAIL.Visible = False
        End If
        If UseViewMode_Win_Tile = True Then
            tsbVIEWCHANGE_TILE.Visible = True
        Else
            tsbVIEWCHANGE_TILE.Visible = False
        End If
        ' The view-change button is enabled only if some alternative to the thumbnail view is
        ' allowed. With tile always off, that depends on the detail setting alone.
        If UseViewMode_Win_Detail = True OrElse UseViewMode_Win_Tile = True Then
            tsbVIEWCHANGE.Enabled = True
        Else
            tsbVIEWCHANGE.Enabled = False
        End If

        Me.tsbVIEWCHANGE.ImageKey = "view-xb-thumbnail"
        ' Calls the thumbnail button's handler directly with Nothing for the sender and the
        ' arguments, so that handler must not rely on either.
        Call tsbVIEWCHANGE_THUMBNAIL_Click(Nothing, Nothing)
        ' DisplayMode is reset to None so ChangeDisplayMode starts from no mode rather than the
        ' one the previous project left.
        DisplayMode = xbDisplayMode.None
        Call ChangeDisplayMode(xbDisplayMode.Library)

        LoadViewBoard()

        frmSplash.PerformStep()

        'アルバム情報を読み込む
        frmSplash.Msg = "アルバム情報を読込中・・・"
        ' Each loader gets the data folder and the shared list it fills. The tag, queue and
        ' keyword loaders also get the index folder.
        Call LoadAlbumGroupInfo(CurrentProjectDataFolder, AlbumGroupList)
        Call LoadAlbumInfo(CurrentProjectDataFolder, AlbumList)

        frmSplash.PerformStep()

        'タグ情報を読み込む
        frmSplash.Msg = "タグ情報を読込中・・・"
        Call LoadTagGroupInfo(CurrentProjectDataFolder, TagGroupList)
        Call LoadTagInfo(CurrentProjectDataFolder, TagList, CurrentProjectIndexFolder)

        frmSplash.PerformStep()

        'キュー情報を読み込む
        frmSplash.Msg = "キュー情報を読込中・・・"
        Call LoadQueueGroupInfo(CurrentProjectDataFolder, QueueGroupList)
        Call LoadQueueInfo(CurrentProjectDataFolder, QueueList, CurrentProjectIndexFolder)

        frmSplash.PerformStep()

        'キーワード情報を読み込む
        frmSplash.Msg = "キーワード情報を読込中・・・"
        Call LoadKeywordInfo(CurrentProjectDataFolder, KeywordList, CurrentProjectIndexFolder)

        frmSplash.PerformStep()

        '拡張子情報を読み込む
        frmSplash.Msg = "拡張子情報を読込中・・・"
        Call LoadExtInfo(CurrentProjectDataFolder, ExtList)

        frmSplash.PerformStep()

        'サイズ情報を読み込む
        frmSplash.Msg = "サイズ情報を読込中・・・"
        Call LoadSizeInfo(CurrentProjectDataFolder, SizeList)

        frmSplash.PerformStep()

        'ミニアルバム情報を読み込む
        frmSplash.Msg = "ミニアルバム情報を読込中・・・"
        Call LoadMiniAlbumListInfo(CurrentProjectMaFolder, MAList)
        ' The current mini-album file name is set before LoadMiniAlbumInfo runs.
        CurrentMiniAlbumFileName = ReadConfig(CurrentProjectPath, "Current MA FileName")
        Call LoadMiniAlbumInfo(False)

        tslSTATUS.Text = "実行中の処理はありません"
        ' The execute button starts blank and disabled. It is enabled only if a last album is
        ' reopened below.
        cmdEXEC.Text = ""
        cmdEXEC.Enabled = False
        cmdEXEC.ImageKey = ""

        '「アルバム一覧」を表示
        frmSplash.PerformStep()

        frmSplash.Msg = "アルバム情報を読込中・・・"
        ' Selecting the first library node, then showing albums and saving that view, makes the
        ' album list the initial display.
        trvLIBRARY.SelectedNode = Me.trvLIBRARY.Nodes.Item(0)
        DispAlbum(False)
        SaveState(csCore.xbFindType.Album, Nothing)

        mnuDISP_ALBUM.Checked = True
        mnuDISP_TAG.Checked = False
        mnuDISP_KEYWORD.Checked = False
        mnuDISP_TRUSH.Checked = False
        mnuDISP_TAGTREE.Checked = False
        mnuDISP_TAGLIST.Checked = False
        mnuDISP_MINIALBUM.Checked = False

        ' Sort checks are cleared first so that only entry 1 is ticked afterwards.
        ResetSortCheck()
        SetSortCheck(1)

        'ライブラリカタログ
        If ReadConfig(CurrentProjectPath, "Use LCM") = "true" Then

            UseLibraryCatalogManager = True

            frmSplash.PerformStep()
            frmSplash.Msg = "LCM読込中・・・"

            ' The manager receives the same list objects loaded above, so it must be created after
            ' those loaders. Init runs only after every path and list has been assigned.
            LibraryCatalogs = New LibraryCatalogManager(Me)

            LibraryCatalogs.DataFolderPath = CurrentProjectDataFolder
            LibraryCatalogs.LibraryFolderPath = CurrentProjectLibraryFolder
            LibraryCatalogs.IndexFolderPath = CurrentProjectIndexFolder
            LibraryCatalogs.AlbumList = AlbumList
            LibraryCatalogs.TagList = TagList
            LibraryCatalogs.KeywordList = KeywordList
            LibraryCatalogs.Init()
        Else

            UseLibraryCatalogManager = False

        End If

        '最後に表示していたアルバムを開く
        Dim LastAlbum As String = ReadConfig(CurrentProjectPath, "Last Album DirectoryName")
        If Len(LastAlbum) <> 0 Then
            frmSplash.PerformStep()

            frmSplash.Msg = "開いていたアルバムを読込中・・・"
            CurrentAlbumDirectoryName = LastAlbum
            ' The saved directory name is matched against the loaded albums, and the search stops
            ' at the first match. If that album is hidden from the library, both current names are
            ' cleared. If nothing matches, CurrentAlbumDirectoryName keeps the saved value and no
            ' files are shown.
            If AlbumList.Count <> 0 Then
                For k As Integer = 0 To AlbumList.Count - 1
                    With AlbumList.Item(k)
                        If .DirectoryName = CurrentAlbumDirectoryName Then
                            If AlbumList.Item(k).LibraryVisible = True Then
                                CurrentAlbumName = AlbumList.Item(k).AlbumName
                                CurrentAlbumDirectoryName = AlbumList.Item(k).DirectoryName
                                DispAlbumFile(CurrentAlbumDirectoryName, LoadAsync)
                                cmdEXEC.Enabled = True
                            Else
                                CurrentAlbumName = ""
                                CurrentAlbumDirectoryName = ""
                            End If
                            Exit For
                        End If
                    End With
                Next k
            End If
        End If

        frmSplash.PerformStep()

        frmSplash.Msg = "画面展開中・・・"

        ' Repaints the view board now that its bitmaps and settings have been loaded.
        pnlVIEWBOARD.Refresh()

        frmSplash.PerformStep()

        '起動終了
        frmSplash.Msg = "読込正常終了・・・"
        ' The splash is closed, disposed and set to Nothing, so the field never points at a
        ' disposed form.
        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing

        ' A TargetIndex of -1 means nothing is targeted, and DispTargetInfo shows that empty
        ' state.
        TargetIndex = -1
        DispTargetInfo()

        ' The form made invisible at the start is shown and activated only in window mode; in any
        ' other mode it stays hidden.
        If WindowMode = xbWindowMode.Window OrElse WindowMode = xbWindowMode.Window Then
            Me.Visible = True
            Me.Activate()
        End If

        Return True

    End Function

End Class
