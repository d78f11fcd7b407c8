Option Strict On
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Imports csCore
Imports csCore.Forms
Imports csView
Imports csEdit
Imports csCore.Lib.Extend

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "InitializeComponent"
    <DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XB))
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Size = New System.Drawing.Size(199, 6)
        '
        'mnuDISP_ALBUM
        '
        Me.mnuDISP_ALBUM.Name = "mnuDISP_ALBUM"
        Me.mnuDISP_ALBUM.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_ALBUM.Text = "アルバム"
        '
        'mnuDISP_TAG
        '
        Me.mnuDISP_TAG.Name = "mnuDISP_TAG"
        Me.mnuDISP_TAG.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_TAG.Text = "タグ"
        '
        'mnuDISP_QUEUE
        '
        Me.mnuDISP_QUEUE.Name = "mnuDISP_QUEUE"
        Me.mnuDISP_QUEUE.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_QUEUE.Text = "キュー"
        '
        'mnuDISP_KEYWORD
        '
        Me.mnuDISP_KEYWORD.Name = "mnuDISP_KEYWORD"
        Me.mnuDISP_KEYWORD.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_KEYWORD.Text = "キーワード"
        '
        'mnuDISP_TRUSH
        '
        Me.mnuDISP_TRUSH.Name = "mnuDISP_TRUSH"
        Me.mnuDISP_TRUSH.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_TRUSH.Text = "ゴミ箱"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(199, 6)
        '
        'mnuDISP_TAGTREE
        '
        Me.mnuDISP_TAGTREE.Name = "mnuDISP_TAGTREE"
        Me.mnuDISP_TAGTREE.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_TAGTREE.Text = "タグツリー"
        '
        'mnuDISP_TAGLIST
        '
        Me.mnuDISP_TAGLIST.Name = "mnuDISP_TAGLIST"
        Me.mnuDISP_TAGLIST.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_TAGLIST.Text = "タグリスト"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(199, 6)
        '
        'mnuDISP_MINIALBUM
        '
        Me.mnuDISP_MINIALBUM.Name = "mnuDISP_MINIALBUM"
        Me.mnuDISP_MINIALBUM.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_MINIALBUM.Text = "ミニアルバム"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(199, 6)
        '
        'mnuDISP_DESIGN
        '
        Me.mnuDISP_DESIGN.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDISP_DESIGN_DISP_OBJECTNAME, Me.mnuDISP_DESIGN_DISP_IMAGE_FILENAME, Me.mnuDISP_DESIGN_DISP_IMAGE_SIZE, Me.mnuDISP_DESIGN_DISP_IMAGE_TAGINFO, Me.mnuDISP_DESIGN_DISP_IMAGE_PRIORITY, Me.ToolStripSeparator40, Me.mnuDISP_DESIGN_DISP_MINISLIDEVIEW})
        Me.mnuDISP_DESIGN.Name = "mnuDISP_DESIGN"
        Me.mnuDISP_DESIGN.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_DESIGN.Text = "デザイン"
        '
        'mnuDISP_DESIGN_DISP_OBJECTNAME
        '
        Me.mnuDISP_DESIGN_DISP_OBJECTNAME.Name = "mnuDISP_DESIGN_DISP_OBJECTNAME"
        Me.mnuDISP_DESIGN_DISP_OBJECTNAME.Size = New System.Drawing.Size(180, 22)
        Me.mnuDISP_DESIGN_DISP_OBJECTNAME.Text = "オブジェクト名を表示"
        '
        'mnuDISP_DESIGN_DISP_IMAGE_FILENAME
        '
        Me.mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Name = "mnuDISP_DESIGN_DISP_IMAGE_FILENAME"
        Me.mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Size = New System.Drawing.Size(180, 22)
        Me.mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Text = "ファイル名を表示"
        '
        'mnuDISP_DESIGN_DISP_IMAGE_SIZE
        '
        Me.mnuDISP_DESIGN_DISP_IMAGE_SIZE.Name = "mnuDISP_DESIGN_DISP_IMAGE_SIZE"
        Me.mnuDISP_DESIGN_DISP_IMAGE_SIZE.Size = New System.Drawing.Size(180, 22)
        Me.mnuDISP_DESIGN_DISP_IMAGE_SIZE.Text = "画像サイズを表示"
        '
        'mnuDISP_DESIGN_DISP_IMAGE_TAGINFO
        '
        Me.mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Name = "mnuDISP_DESIGN_DISP_IMAGE_TAGINFO"
        Me.mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Size = New System.Drawing.Size(180, 22)
        Me.mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Text = "タグ情報を表示"
        '
        'mnuDISP_DESIGN_DISP_IMAGE_PRIORITY
        '
        Me.mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Name = "mnuDISP_DESIGN_DISP_IMAGE_PRIORITY"
        Me.mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Size = New System.Drawing.Size(180, 22)
        Me.mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Text = "優先度を表示"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(177, 6)
        '
        'mnuDISP_DESIGN_DISP_MINISLIDEVIEW
        '
        Me.mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Name = "mnuDISP_DESIGN_DISP_MINISLIDEVIEW"
        Me.mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Size = New System.Drawing.Size(180, 22)
        Me.mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Text = "ミニスライドビューを表示"
        '
        'ToolStripSeparator83
        '
        Me.ToolStripSeparator83.Name = "ToolStripSeparator83"
        Me.ToolStripSeparator83.Size = New System.Drawing.Size(199, 6)
        '
        'mnuDISP_HIDE_FILE_DISP
        '
        Me.mnuDISP_HIDE_FILE_DISP.Name = "mnuDISP_HIDE_FILE_DISP"
        Me.mnuDISP_HIDE_FILE_DISP.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_HIDE_FILE_DISP.Text = "非可視のファイルを表示する"
        '
        'mnuFILTER
        '
        Me.mnuFILTER.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFILTER_NONE, Me.mnuFILTER_SET1, Me.mnuFILTER_SET2, Me.mnuFILTER_SET3, Me.ToolStripSeparator84, Me.tsmFILTER_USE_PROJECT_FILTER, Me.ToolStripSeparator87, Me.tsmFILTER_PROJECT_FILTER_SETTING})
        Me.mnuFILTER.Name = "mnuFILTER"
        Me.mnuFILTER.Size = New System.Drawing.Size(50, 20)
        Me.mnuFILTER.Text = "フィルタ"
        '
        'mnuFILTER_NONE
        '
        Me.mnuFILTER_NONE.Name = "mnuFILTER_NONE"
        Me.mnuFILTER_NONE.Size = New System.Drawing.Size(215, 22)
        Me.mnuFILTER_NONE.Text = "無し"
        '
        'mnuFILTER_SET1
        '
        Me.mnuFILTER_SET1.Name = "mnuFILTER_SET1"
        Me.mnuFILTER_SET1.Size = New System.Drawing.Size(215, 22)
        Me.mnuFILTER_SET1.Text = "簡易フィルタ"
        '
        'mnuFILTER_SET2
        '
        Me.mnuFILTER_SET2.Name = "mnuFILTER_SET2"
        Me.mnuFILTER_SET2.Size = New System.Drawing.Size(215, 22)
        Me.mnuFILTER_SET2.Text = "詳細フィルタ"
        '
        'mnuFILTER_SET3
        '
        Me.mnuFILTER_SET3.Name = "mnuFILTER_SET3"
        Me.mnuFILTER_SET3.Size = New System.Drawing.Size(215, 22)
        Me.mnuFILTER_SET3.Text = "選択フィルタ"
        '
        'ToolStripSeparator84
        '
        Me.ToolStripSeparator84.Name = "ToolStripSeparator84"
        Me.ToolStripSeparator84.Size = New System.Drawing.Size(212, 6)
        '
        'tsmFILTER_USE_PROJECT_FILTER
        '
        Me.tsmFILTER_USE_PROJECT_FILTER.Name = "tsmFILTER_USE_PROJECT_FILTER"
        Me.tsmFILTER_USE_PROJECT_FILTER.Size = New System.Drawing.Size(215, 22)
        Me.tsmFILTER_USE_PROJECT_FILTER.Text = "プロジェクトフィルタを有効にする"
        '
        'ToolStripSeparator87
        '
        Me.ToolStripSeparator87.Name = "ToolStripSeparator87"
        Me.ToolStripSeparator87.Size = New System.Drawing.Size(212, 6)
        '
        'tsmFILTER_PROJECT_FILTER_SETTING
        '
        Me.tsmFILTER_PROJECT_FILTER_SETTING.Name = "tsmFILTER_PROJECT_FILTER_SETTING"
        Me.tsmFILTER_PROJECT_FILTER_SETTING.Size = New System.Drawing.Size(215, 22)
        Me.tsmFILTER_PROJECT_FILTER_SETTING.Text = "プロジェクトフィルタの設定"
        '
        'mnuMODE
        '
        Me.mnuMODE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMODE_LIBRARY, Me.mnuMODE_VIEWER, Me.ToolStripSeparator64, Me.mnuMODE_DANBOORU})
        Me.mnuMODE.Name = "mnuMODE"
        Me.mnuMODE.Size = New System.Drawing.Size(45, 20)
        Me.mnuMODE.Text = "モード"
        '
        'mnuMODE_LIBRARY
        '
        Me.mnuMODE_LIBRARY.Name = "mnuMODE_LIBRARY"
        Me.mnuMODE_LIBRARY.Size = New System.Drawing.Size(160, 22)
        Me.mnuMODE_LIBRARY.Text = "ライブラリ"
        '
        'mnuMODE_VIEWER
        '
        Me.mnuMODE_VIEWER.Name = "mnuMODE_VIEWER"
        Me.mnuMODE_VIEWER.Size = New System.Drawing.Size(160, 22)
        Me.mnuMODE_VIEWER.Text = "ビューワ"
        '
        'ToolStripSeparator64
        '
        Me.ToolStripSeparator64.Name = "ToolStripSeparator64"
        Me.ToolStripSeparator64.Size = New System.Drawing.Size(157, 6)
        '
        'mnuMODE_DANBOORU
        '
        Me.mnuMODE_DANBOORU.Name = "mnuMODE_DANBOORU"
        Me.mnuMODE_DANBOORU.Size = New System.Drawing.Size(160, 22)
        Me.mnuMODE_DANBOORU.Text = "danbooru(評価版)"
        '
        'mnuTOOL
        '
        Me.mnuTOOL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuTOOL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTOOL_IMPORT, Me.ToolStripSeparator5, Me.mnuTOOL_LIBRARY, Me.ToolStripSeparator24, Me.mnuTOOL_ALBUM_MANAGER, Me.mnuTOOL_TAG_MANAGER, Me.mnuTOOL_QUEUE_MANAGER, Me.mnuTOOL_KEYWORD_MANAGER, Me.ToolStripSeparator36, Me.mnuTOOL_ALBUMGROUP_MANAGER, Me.mnuTOOL_TAGGROUP_MANAGER, Me.ToolStripSeparator29, Me.mnuTOOL_TAGKEYMAP_MANAGER, Me.mnuTOOL_TAGCLICKER_MANAGER, Me.ToolStripSeparator37, Me.mnuTOOL_SPECIAL, Me.ToolStripSeparator58, Me.mnuTOOL_PROJECTOPTION, Me.mnuTOOL_SYSTEMOPTION})
        Me.mnuTOOL.Name = "mnuTOOL"
        Me.mnuTOOL.Size = New System.Drawing.Size(46, 20)
        Me.mnuTOOL.Text = "ツール"
        '
        'mnuTOOL_IMPORT
        '
        Me.mnuTOOL_IMPORT.Name = "mnuTOOL_IMPORT"
        Me.mnuTOOL_IMPORT.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_IMPORT.Text = "インポート"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(178, 6)
        '
        'mnuTOOL_LIBRARY
        '
        Me.mnuTOOL_LIBRARY.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTOOL_LIBRARY_INFO, Me.mnuTOOL_LIBRARY_REBUILD, Me.ToolStripSeparator2, Me.mnuTOOL_LIBRARY_ALBUM_CHECK, Me.ToolStripSeparator28, Me.mnuTOOL_LIBRARY_TRUSH_CLEAR})
        Me.mnuTOOL_LIBRARY.Name = "mnuTOOL_LIBRARY"
        Me.mnuTOOL_LIBRARY.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_LIBRARY.Text = "ライブラリの管理"
        '
        'mnuTOOL_LIBRARY_INFO
        '
        Me.mnuTOOL_LIBRARY_INFO.Name = "mnuTOOL_LIBRARY_INFO"
        Me.mnuTOOL_LIBRARY_INFO.Size = New System.Drawing.Size(157, 22)
        Me.mnuTOOL_LIBRARY_INFO.Text = "ライブラリの情報"
        '
        'mnuTOOL_LIBRARY_REBUILD
        '
        Me.mnuTOOL_LIBRARY_REBUILD.Name = "mnuTOOL_LIBRARY_REBUILD"
        Me.mnuTOOL_LIBRARY_REBUILD.Size = New System.Drawing.Size(157, 22)
        Me.mnuTOOL_LIBRARY_REBUILD.Text = "ライブラリの再構築"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(154, 6)
        '
        'mnuTOOL_LIBRARY_ALBUM_CHECK
        '
        Me.mnuTOOL_LIBRARY_ALBUM_CHECK.Name = "mnuTOOL_LIBRARY_ALBUM_CHECK"
        Me.mnuTOOL_LIBRARY_ALBUM_CHECK.Size = New System.Drawing.Size(157, 22)
        Me.mnuTOOL_LIBRARY_ALBUM_CHECK.Text = "アルバムの監査"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(154, 6)
        '
        'mnuTOOL_LIBRARY_TRUSH_CLEAR
        '
        Me.mnuTOOL_LIBRARY_TRUSH_CLEAR.Name = "mnuTOOL_LIBRARY_TRUSH_CLEAR"
        Me.mnuTOOL_LIBRARY_TRUSH_CLEAR.Size = New System.Drawing.Size(157, 22)
        Me.mnuTOOL_LIBRARY_TRUSH_CLEAR.Text = "ゴミ箱を空にする"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(178, 6)
        '
        'mnuTOOL_ALBUM_MANAGER
        '
        Me.mnuTOOL_ALBUM_MANAGER.Name = "mnuTOOL_ALBUM_MANAGER"
        Me.mnuTOOL_ALBUM_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_ALBUM_MANAGER.Text = "アルバムの管理"
        '
        'mnuTOOL_TAG_MANAGER
        '
        Me.mnuTOOL_TAG_MANAGER.Name = "mnuTOOL_TAG_MANAGER"
        Me.mnuTOOL_TAG_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_TAG_MANAGER.Text = "タグの管理"
        '
        'mnuTOOL_QUEUE_MANAGER
        '
        Me.mnuTOOL_QUEUE_MANAGER.Name = "mnuTOOL_QUEUE_MANAGER"
        Me.mnuTOOL_QUEUE_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_QUEUE_MANAGER.Text = "キューの管理"
        '
        'mnuTOOL_KEYWORD_MANAGER
        '
        Me.mnuTOOL_KEYWORD_MANAGER.Name = "mnuTOOL_KEYWORD_MANAGER"
        Me.mnuTOOL_KEYWORD_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_KEYWORD_MANAGER.Text = "キーワードの管理"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(178, 6)
        '
        'mnuTOOL_ALBUMGROUP_MANAGER
        '
        Me.mnuTOOL_ALBUMGROUP_MANAGER.Name = "mnuTOOL_ALBUMGROUP_MANAGER"
        Me.mnuTOOL_ALBUMGROUP_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_ALBUMGROUP_MANAGER.Text = "アルバムグループの管理"
        '
        'mnuTOOL_TAGGROUP_MANAGER
        '
        Me.mnuTOOL_TAGGROUP_MANAGER.Name = "mnuTOOL_TAGGROUP_MANAGER"
        Me.mnuTOOL_TAGGROUP_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_TAGGROUP_MANAGER.Text = "タググループの管理"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(178, 6)
        '
        'mnuTOOL_TAGKEYMAP_MANAGER
        '
        Me.mnuTOOL_TAGKEYMAP_MANAGER.Name = "mnuTOOL_TAGKEYMAP_MANAGER"
        Me.mnuTOOL_TAGKEYMAP_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_TAGKEYMAP_MANAGER.Text = "タグキーマップ設定"
        '
        'mnuTOOL_TAGCLICKER_MANAGER
        '
        Me.mnuTOOL_TAGCLICKER_MANAGER.Name = "mnuTOOL_TAGCLICKER_MANAGER"
        Me.mnuTOOL_TAGCLICKER_MANAGER.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_TAGCLICKER_MANAGER.Text = "タグクリッカー設定"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(178, 6)
        '
        'mnuTOOL_SPECIAL
        '
        Me.mnuTOOL_SPECIAL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE})
        Me.mnuTOOL_SPECIAL.Name = "mnuTOOL_SPECIAL"
        Me.mnuTOOL_SPECIAL.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_SPECIAL.Text = "特殊処理"
        '
        'mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE
        '
        Me.mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE.Name = "mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE"
        Me.mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE.Size = New System.Drawing.Size(212, 22)
        Me.mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE.Text = "不正サムネイルフォルダの削除"
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        Me.ToolStripSeparator58.Size = New System.Drawing.Size(178, 6)
        '
        'mnuTOOL_PROJECTOPTION
        '
        Me.mnuTOOL_PROJECTOPTION.Name = "mnuTOOL_PROJECTOPTION"
        Me.mnuTOOL_PROJECTOPTION.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_PROJECTOPTION.Text = "プロジェクトオプション"
        '
        'mnuTOOL_SYSTEMOPTION
        '
        Me.mnuTOOL_SYSTEMOPTION.Name = "mnuTOOL_SYSTEMOPTION"
        Me.mnuTOOL_SYSTEMOPTION.Size = New System.Drawing.Size(181, 22)
        Me.mnuTOOL_SYSTEMOPTION.Text = "システムオプション"
        '
        'mnuSHARE
        '
        Me.mnuSHARE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSHARE_TWITTER, Me.mnuSHARE_PICASA})
        Me.mnuSHARE.Name = "mnuSHARE"
        Me.mnuSHARE.Size = New System.Drawing.Size(41, 20)
        Me.mnuSHARE.Text = "共有"
        Me.mnuSHARE.Visible = False
        '
        'mnuSHARE_TWITTER
        '
        Me.mnuSHARE_TWITTER.Name = "mnuSHARE_TWITTER"
        Me.mnuSHARE_TWITTER.Size = New System.Drawing.Size(106, 22)
        Me.mnuSHARE_TWITTER.Text = "Twitter"
        '
        'mnuSHARE_PICASA
        '
        Me.mnuSHARE_PICASA.Name = "mnuSHARE_PICASA"
        Me.mnuSHARE_PICASA.Size = New System.Drawing.Size(106, 22)
        Me.mnuSHARE_PICASA.Text = "Picasa"
        '
        'mnuWINDOW
        '
        Me.mnuWINDOW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuWINDOW.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWINDOW_MAXIMIZE, Me.mnuWINDOW_DEFAULT, Me.mnuWINDOW_MINIMIZE, Me.ToolStripSeparator12, Me.デザインToolStripMenuItem, Me.ToolStripSeparator13, Me.mnuWINDOW_MENU_HIDE, Me.ToolStripSeparator30, Me.mnuWINDOW_TASKTRAY})
        Me.mnuWINDOW.Name = "mnuWINDOW"
        Me.mnuWINDOW.Size = New System.Drawing.Size(60, 20)
        Me.mnuWINDOW.Text = "ウィンドウ"
        '
        'mnuWINDOW_MAXIMIZE
        '
        Me.mnuWINDOW_MAXIMIZE.Name = "mnuWINDOW_MAXIMIZE"
        Me.mnuWINDOW_MAXIMIZE.Size = New System.Drawing.Size(154, 22)
        Me.mnuWINDOW_MAXIMIZE.Text = "最大化"
        '
        'mnuWINDOW_DEFAULT
        '
        Me.mnuWINDOW_DEFAULT.Name = "mnuWINDOW_DEFAULT"
        Me.mnuWINDOW_DEFAULT.Size = New System.Drawing.Size(154, 22)
        Me.mnuWINDOW_DEFAULT.Text = "元のサイズに戻す"
        '
        'mnuWINDOW_MINIMIZE
        '
        Me.mnuWINDOW_MINIMIZE.Name = "mnuWINDOW_MINIMIZE"
        Me.mnuWINDOW_MINIMIZE.Size = New System.Drawing.Size(154, 22)
        Me.mnuWINDOW_MINIMIZE.Text = "最小化"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(151, 6)
        '
        'デザインToolStripMenuItem
        '
        Me.デザインToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWINDOW_BORDERSTYLE_NORMAL, Me.mnuWINDOW_BORDERSTYLE_NONE})
        Me.デザインToolStripMenuItem.Name = "デザインToolStripMenuItem"
        Me.デザインToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.デザインToolStripMenuItem.Text = "枠線"
        '
        'mnuWINDOW_BORDERSTYLE_NORMAL
        '
        Me.mnuWINDOW_BORDERSTYLE_NORMAL.Name = "mnuWINDOW_BORDERSTYLE_NORMAL"
        Me.mnuWINDOW_BORDERSTYLE_NORMAL.Size = New System.Drawing.Size(94, 22)
        Me.mnuWINDOW_BORDERSTYLE_NORMAL.Text = "通常"
        '
        'mnuWINDOW_BORDERSTYLE_NONE
        '
        Me.mnuWINDOW_BORDERSTYLE_NONE.Name = "mnuWINDOW_BORDERSTYLE_NONE"
        Me.mnuWINDOW_BORDERSTYLE_NONE.Size = New System.Drawing.Size(94, 22)
        Me.mnuWINDOW_BORDERSTYLE_NONE.Text = "無し"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(151, 6)
        '
        'mnuWINDOW_MENU_HIDE
        '
        Me.mnuWINDOW_MENU_HIDE.Name = "mnuWINDOW_MENU_HIDE"
        Me.mnuWINDOW_MENU_HIDE.Size = New System.Drawing.Size(154, 22)
        Me.mnuWINDOW_MENU_HIDE.Text = "メニューを隠す"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(151, 6)
        '
        'mnuWINDOW_TASKTRAY
        '
        Me.mnuWINDOW_TASKTRAY.Name = "mnuWINDOW_TASKTRAY"
        Me.mnuWINDOW_TASKTRAY.Size = New System.Drawing.Size(154, 22)
        Me.mnuWINDOW_TASKTRAY.Text = "タスクトレイに格納"
        '
        'mnuHELP
        '
        Me.mnuHELP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuHELP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHELP_APPINFO})
        Me.mnuHELP.Name = "mnuHELP"
        Me.mnuHELP.Size = New System.Drawing.Size(46, 20)
        Me.mnuHELP.Text = "ヘルプ"
        '
        'mnuHELP_APPINFO
        '
        Me.mnuHELP_APPINFO.Name = "mnuHELP_APPINFO"
        Me.mnuHELP_APPINFO.Size = New System.Drawing.Size(163, 22)
        Me.mnuHELP_APPINFO.Text = "アプリケーション情報"
        '
        'tsMAINTOOL2_1
        '
        Me.tsMAINTOOL2_1.AutoSize = False
        Me.tsMAINTOOL2_1.BackColor = System.Drawing.SystemColors.Control
        Me.tsMAINTOOL2_1.Dock = System.Windows.Forms.DockStyle.None
        Me.tsMAINTOOL2_1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMAINTOOL2_1.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.tsMAINTOOL2_1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator51, Me.tsbLOCATIONMOVE_PARENT, Me.ToolStripSeparator56, Me.cmdEXEC, Me.ToolStripSeparator55, Me.tsbTREEVISIBLE, Me.tsbDETAILDISP, Me.ToolStripSeparator44, Me.tsbVIEWCHANGE, Me.tsbVIEWDETAILSETTING, Me.ToolStripLabel6, Me.ToolStripSeparator45, Me.tsbSORT, Me.tsbTAGFORMDISP, Me.ToolStripSeparator39, Me.tsbSELECTOPTION, Me.tsbFILESELECTALL, Me.tsbFILESELECTCLR, Me.ToolStripSeparator47, Me.tsbSLIDE_START, Me.tsbEDIT_PICTURE, Me.ToolStripSeparator41, Me.tsmLIBRARY_EXPORT})
        Me.tsMAINTOOL2_1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsMAINTOOL2_1.Location = New System.Drawing.Point(0, 0)
        Me.tsMAINTOOL2_1.Name = "tsMAINTOOL2_1"
        Me.tsMAINTOOL2_1.Size = New System.Drawing.Size(844, 30)
        Me.tsMAINTOOL2_1.TabIndex = 0
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.AutoSize = False
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New System.Drawing.Size(6, 29)
        '
        'tsbLOCATIONMOVE_PARENT
        '
        Me.tsbLOCATIONMOVE_PARENT.AutoSize = False
        Me.tsbLOCATIONMOVE_PARENT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLOCATIONMOVE_PARENT.Image = CType(resources.GetObject("tsbLOCATIONMOVE_PARENT.Image"), System.Drawing.Image)
        Me.tsbLOCATIONMOVE_PARENT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbLOCATIONMOVE_PARENT.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbLOCATIONMOVE_PARENT.Name = "tsbLOCATIONMOVE_PARENT"
        Me.tsbLOCATIONMOVE_PARENT.Size = New System.Drawing.Size(28, 28)
        Me.tsbLOCATIONMOVE_PARENT.Text = "戻る"
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.AutoSize = False
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        Me.ToolStripSeparator56.Size = New System.Drawing.Size(6, 29)
        '
        'cmdEXEC
        '
        Me.cmdEXEC.AutoSize = False
        Me.cmdEXEC.Image = CType(resources.GetObject("cmdEXEC.Image"), System.Drawing.Image)
        Me.cmdEXEC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEXEC.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdEXEC.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(60, 28)
        Me.cmdEXEC.Text = "表示"
        Me.cmdEXEC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator55
        '
        Me.ToolStripSeparator55.AutoSize = False
        Me.ToolStripSeparator55.Name = "ToolStripSeparator55"
        Me.ToolStripSeparator55.Size = New System.Drawing.Size(6, 29)
        '
        'tsbTREEVISIBLE
        '
        Me.tsbTREEVISIBLE.AutoSize = False
        Me.tsbTREEVISIBLE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTREEVISIBLE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbTREEVISIBLE_1, Me.tsbTREEVISIBLE_2, Me.tsbTREEVISIBLE_3, Me.ToolStripSeparator49, Me.tsbTREE_FLOAT})
        Me.tsbTREEVISIBLE.Image = CType(resources.GetObject("tsbTREEVISIBLE.Image"), System.Drawing.Image)
        Me.tsbTREEVISIBLE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTREEVISIBLE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbTREEVISIBLE.Name = "tsbTREEVISIBLE"
        Me.tsbTREEVISIBLE.Size = New System.Drawing.Size(41, 28)
        Me.tsbTREEVISIBLE.Text = "ライブラリ表示切替"
        '
        'tsbTREEVISIBLE_1
        '
        Me.tsbTREEVISIBLE_1.AutoSize = False
        Me.tsbTREEVISIBLE_1.Image = CType(resources.GetObject("tsbTREEVISIBLE_1.Image"), System.Drawing.Image)
        Me.tsbTREEVISIBLE_1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTREEVISIBLE_1.Name = "tsbTREEVISIBLE_1"
        Me.tsbTREEVISIBLE_1.Size = New System.Drawing.Size(161, 28)
        Me.tsbTREEVISIBLE_1.Text = "表示(通常)"
        '
        'tsbTREEVISIBLE_2
        '
        Me.tsbTREEVISIBLE_2.AutoSize = False
        Me.tsbTREEVISIBLE_2.Image = CType(resources.GetObject("tsbTREEVISIBLE_2.Image"), System.Drawing.Image)
        Me.tsbTREEVISIBLE_2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTREEVISIBLE_2.Name = "tsbTREEVISIBLE_2"
        Me.tsbTREEVISIBLE_2.Size = New System.Drawing.Size(161, 28)
        Me.tsbTREEVISIBLE_2.Text = "表示(ツール下)"
        '
        'tsbTREEVISIBLE_3
        '
        Me.tsbTREEVISIBLE_3.AutoSize = False
        Me.tsbTREEVISIBLE_3.Image = CType(resources.GetObject("tsbTREEVISIBLE_3.Image"), System.Drawing.Image)
        Me.tsbTREEVISIBLE_3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTREEVISIBLE_3.Name = "tsbTREEVISIBLE_3"
        Me.tsbTREEVISIBLE_3.Size = New System.Drawing.Size(161, 28)
        Me.tsbTREEVISIBLE_3.Text = "無し"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(149, 6)
        '
        'tsbTREE_FLOAT
        '
        Me.tsbTREE_FLOAT.AutoSize = False
        Me.tsbTREE_FLOAT.Image = CType(resources.GetObject("tsbTREE_FLOAT.Image"), System.Drawing.Image)
        Me.tsbTREE_FLOAT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTREE_FLOAT.Name = "tsbTREE_FLOAT"
        Me.tsbTREE_FLOAT.Size = New System.Drawing.Size(161, 28)
        Me.tsbTREE_FLOAT.Text = "分離"
        '
        'tsbDETAILDISP
        '
        Me.tsbDETAILDISP.AutoSize = False
        Me.tsbDETAILDISP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDETAILDISP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDETAILDISP_1, Me.tsbDETAILDISP_2, Me.tsbDETAILDISP_3, Me.ToolStripSeparator50, Me.tsbINFO_FLOAT})
        Me.tsbDETAILDISP.Image = CType(resources.GetObject("tsbDETAILDISP.Image"), System.Drawing.Image)
        Me.tsbDETAILDISP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDETAILDISP.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbDETAILDISP.Name = "tsbDETAILDISP"
        Me.tsbDETAILDISP.Size = New System.Drawing.Size(41, 28)
        Me.tsbDETAILDISP.Text = "ファイル情報表示切替"
        '
        'tsbDETAILDISP_1
        '
        Me.tsbDETAILDISP_1.AutoSize = False
        Me.tsbDETAILDISP_1.Image = CType(resources.GetObject("tsbDETAILDISP_1.Image"), System.Drawing.Image)
        Me.tsbDETAILDISP_1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDETAILDISP_1.Name = "tsbDETAILDISP_1"
        Me.tsbDETAILDISP_1.Size = New System.Drawing.Size(161, 28)
        Me.tsbDETAILDISP_1.Text = "表示(通常)"
        '
        'tsbDETAILDISP_2
        '
        Me.tsbDETAILDISP_2.AutoSize = False
        Me.tsbDETAILDISP_2.Image = CType(resources.GetObject("tsbDETAILDISP_2.Image"), System.Drawing.Image)
        Me.tsbDETAILDISP_2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDETAILDISP_2.Name = "tsbDETAILDISP_2"
        Me.tsbDETAILDISP_2.Padding = New System.Windows.Forms.Padding(0)
        Me.tsbDETAILDISP_2.Size = New System.Drawing.Size(161, 28)
        Me.tsbDETAILDISP_2.Text = "表示(ツール下)"
        '
        'tsbDETAILDISP_3
        '
        Me.tsbDETAILDISP_3.AutoSize = False
        Me.tsbDETAILDISP_3.Image = CType(resources.GetObject("tsbDETAILDISP_3.Image"), System.Drawing.Image)
        Me.tsbDETAILDISP_3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDETAILDISP_3.Name = "tsbDETAILDISP_3"
        Me.tsbDETAILDISP_3.Size = New System.Drawing.Size(161, 28)
        Me.tsbDETAILDISP_3.Text = "無し"
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(149, 6)
        '
        'tsbINFO_FLOAT
        '
        Me.tsbINFO_FLOAT.AutoSize = False
        Me.tsbINFO_FLOAT.Image = CType(resources.GetObject("tsbINFO_FLOAT.Image"), System.Drawing.Image)
        Me.tsbINFO_FLOAT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbINFO_FLOAT.Name = "tsbINFO_FLOAT"
        Me.tsbINFO_FLOAT.Size = New System.Drawing.Size(161, 28)
        Me.tsbINFO_FLOAT.Text = "分離"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.AutoSize = False
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(6, 29)
        '
        'tsbVIEWCHANGE
        '
        Me.tsbVIEWCHANGE.AutoSize = False
        Me.tsbVIEWCHANGE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVIEWCHANGE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbVIEWCHANGE_THUMBNAIL, Me.tsbVIEWCHANGE_DETAIL, Me.tsbVIEWCHANGE_TILE})
        Me.tsbVIEWCHANGE.Image = CType(resources.GetObject("tsbVIEWCHANGE.Image"), System.Drawing.Image)
        Me.tsbVIEWCHANGE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWCHANGE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVIEWCHANGE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbVIEWCHANGE.Name = "tsbVIEWCHANGE"
        Me.tsbVIEWCHANGE.Size = New System.Drawing.Size(41, 28)
        Me.tsbVIEWCHANGE.Text = "表示方法切替"
        '
        'tsbVIEWCHANGE_THUMBNAIL
        '
        Me.tsbVIEWCHANGE_THUMBNAIL.AutoSize = False
        Me.tsbVIEWCHANGE_THUMBNAIL.Image = CType(resources.GetObject("tsbVIEWCHANGE_THUMBNAIL.Image"), System.Drawing.Image)
        Me.tsbVIEWCHANGE_THUMBNAIL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWCHANGE_THUMBNAIL.Name = "tsbVIEWCHANGE_THUMBNAIL"
        Me.tsbVIEWCHANGE_THUMBNAIL.Size = New System.Drawing.Size(161, 28)
        Me.tsbVIEWCHANGE_THUMBNAIL.Text = "サムネイル"
        '
        'tsbVIEWCHANGE_DETAIL
        '
        Me.tsbVIEWCHANGE_DETAIL.AutoSize = False
        Me.tsbVIEWCHANGE_DETAIL.Image = CType(resources.GetObject("tsbVIEWCHANGE_DETAIL.Image"), System.Drawing.Image)
        Me.tsbVIEWCHANGE_DETAIL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWCHANGE_DETAIL.Name = "tsbVIEWCHANGE_DETAIL"
        Me.tsbVIEWCHANGE_DETAIL.Size = New System.Drawing.Size(161, 28)
        Me.tsbVIEWCHANGE_DETAIL.Text = "詳細"
        '
        'tsbVIEWCHANGE_TILE
        '
        Me.tsbVIEWCHANGE_TILE.AutoSize = False
        Me.tsbVIEWCHANGE_TILE.Image = CType(resources.GetObject("tsbVIEWCHANGE_TILE.Image"), System.Drawing.Image)
        Me.tsbVIEWCHANGE_TILE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWCHANGE_TILE.Name = "tsbVIEWCHANGE_TILE"
        Me.tsbVIEWCHANGE_TILE.Size = New System.Drawing.Size(161, 28)
        Me.tsbVIEWCHANGE_TILE.Text = "並べて表示"
        '
        'tsbVIEWDETAILSETTING
        '
        Me.tsbVIEWDETAILSETTING.AutoSize = False
        Me.tsbVIEWDETAILSETTING.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbVIEWDETAILSETTING.Enabled = False
        Me.tsbVIEWDETAILSETTING.Image = CType(resources.GetObject("tsbVIEWDETAILSETTING.Image"), System.Drawing.Image)
        Me.tsbVIEWDETAILSETTING.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVIEWDETAILSETTING.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbVIEWDETAILSETTING.Name = "tsbVIEWDETAILSETTING"
        Me.tsbVIEWDETAILSETTING.Size = New System.Drawing.Size(32, 25)
        Me.tsbVIEWDETAILSETTING.Text = "設定"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.AutoSize = False
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(110, 25)
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.AutoSize = False
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(6, 29)
        '
        'tsbSORT
        '
        Me.tsbSORT.AutoSize = False
        Me.tsbSORT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSORT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSORT_1, Me.tsbSORT_2, Me.tsbSORT_3, Me.tsbSORT_4, Me.tsbSORT_5, Me.tsbSORT_6, Me.tsbSORT_7, Me.tsbSORT_8, Me.tsbSORT_9, Me.tsbSORT_10, Me.ToolStripSeparator85, Me.tsbSORT_DESC, Me.ToolStripSeparator92, Me.tsbSORT_USERSORT_SETTING})
        Me.tsbSORT.Image = CType(resources.GetObject("tsbSORT.Image"), System.Drawing.Image)
        Me.tsbSORT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSORT.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbSORT.Name = "tsbSORT"
        Me.tsbSORT.Size = New System.Drawing.Size(41, 28)
        Me.tsbSORT.Text = "並び順"
        '
        'tsbSORT_1
        '
        Me.tsbSORT_1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_1.Name = "tsbSORT_1"
        Me.tsbSORT_1.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_1.Text = "既定"
        '
        'tsbSORT_2
        '
        Me.tsbSORT_2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_2.Name = "tsbSORT_2"
        Me.tsbSORT_2.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_2.Text = "ハッシュ順"
        '
        'tsbSORT_3
        '
        Me.tsbSORT_3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_3.Name = "tsbSORT_3"
        Me.tsbSORT_3.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_3.Text = "ハッシュ数降順"
        '
        'tsbSORT_4
        '
        Me.tsbSORT_4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_4.Name = "tsbSORT_4"
        Me.tsbSORT_4.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_4.Text = "タグ順"
        '
        'tsbSORT_5
        '
        Me.tsbSORT_5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_5.Name = "tsbSORT_5"
        Me.tsbSORT_5.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_5.Text = "画像幅順"
        '
        'tsbSORT_6
        '
        Me.tsbSORT_6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_6.Name = "tsbSORT_6"
        Me.tsbSORT_6.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_6.Text = "画像高さ順"
        '
        'tsbSORT_7
        '
        Me.tsbSORT_7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_7.Name = "tsbSORT_7"
        Me.tsbSORT_7.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_7.Text = "画像・ファイルサイズ順"
        '
        'tsbSORT_8
        '
        Me.tsbSORT_8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_8.Name = "tsbSORT_8"
        Me.tsbSORT_8.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_8.Text = "画像サイズ・システムキー順"
        '
        'tsbSORT_9
        '
        Me.tsbSORT_9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_9.Name = "tsbSORT_9"
        Me.tsbSORT_9.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_9.Text = "システムキー・画像サイズ順"
        '
        'tsbSORT_10
        '
        Me.tsbSORT_10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_10.Name = "tsbSORT_10"
        Me.tsbSORT_10.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_10.Text = "ユーザー定義順"
        '
        'ToolStripSeparator85
        '
        Me.ToolStripSeparator85.Name = "ToolStripSeparator85"
        Me.ToolStripSeparator85.Size = New System.Drawing.Size(196, 6)
        '
        'tsbSORT_DESC
        '
        Me.tsbSORT_DESC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSORT_DESC.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSORT_DESC.Name = "tsbSORT_DESC"
        Me.tsbSORT_DESC.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_DESC.Text = "逆順で表示"
        '
        'tsbTAGFORMDISP
        '
        Me.tsbTAGFORMDISP.AutoSize = False
        Me.tsbTAGFORMDISP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbTAGFORMDISP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTAGFORMDISP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTAGFORMDISP.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbTAGFORMDISP.Name = "tsbTAGFORMDISP"
        Me.tsbTAGFORMDISP.Size = New System.Drawing.Size(41, 28)
        Me.tsbTAGFORMDISP.Text = "設定"
        Me.tsbTAGFORMDISP.Visible = False
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.AutoSize = False
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(6, 29)
        '
        'tsbSELECTOPTION
        '
        Me.tsbSELECTOPTION.AutoSize = False
        Me.tsbSELECTOPTION.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSELECTOPTION.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSELECTOPTION_1, Me.tsbSELECTOPTION_2})
        Me.tsbSELECTOPTION.Image = CType(resources.GetObject("tsbSELECTOPTION.Image"), System.Drawing.Image)
        Me.tsbSELECTOPTION.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSELECTOPTION.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSELECTOPTION.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbSELECTOPTION.Name = "tsbSELECTOPTION"
        Me.tsbSELECTOPTION.Size = New System.Drawing.Size(41, 28)
        Me.tsbSELECTOPTION.Text = "選択方法切替"
        '
        'tsbSELECTOPTION_1
        '
        Me.tsbSELECTOPTION_1.AutoSize = False
        Me.tsbSELECTOPTION_1.Image = CType(resources.GetObject("tsbSELECTOPTION_1.Image"), System.Drawing.Image)
        Me.tsbSELECTOPTION_1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSELECTOPTION_1.Name = "tsbSELECTOPTION_1"
        Me.tsbSELECTOPTION_1.Size = New System.Drawing.Size(161, 28)
        Me.tsbSELECTOPTION_1.Text = "単一選択"
        '
        'tsbSELECTOPTION_2
        '
        Me.tsbSELECTOPTION_2.AutoSize = False
        Me.tsbSELECTOPTION_2.Image = CType(resources.GetObject("tsbSELECTOPTION_2.Image"), System.Drawing.Image)
        Me.tsbSELECTOPTION_2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSELECTOPTION_2.Name = "tsbSELECTOPTION_2"
        Me.tsbSELECTOPTION_2.Size = New System.Drawing.Size(161, 28)
        Me.tsbSELECTOPTION_2.Text = "複数選択"
        '
        'tsbFILESELECTALL
        '
        Me.tsbFILESELECTALL.AutoSize = False
        Me.tsbFILESELECTALL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFILESELECTALL.Image = CType(resources.GetObject("tsbFILESELECTALL.Image"), System.Drawing.Image)
        Me.tsbFILESELECTALL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbFILESELECTALL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFILESELECTALL.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbFILESELECTALL.Name = "tsbFILESELECTALL"
        Me.tsbFILESELECTALL.Size = New System.Drawing.Size(29, 28)
        Me.tsbFILESELECTALL.Text = "全選択"
        '
        'tsbFILESELECTCLR
        '
        Me.tsbFILESELECTCLR.AutoSize = False
        Me.tsbFILESELECTCLR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFILESELECTCLR.Image = CType(resources.GetObject("tsbFILESELECTCLR.Image"), System.Drawing.Image)
        Me.tsbFILESELECTCLR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbFILESELECTCLR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFILESELECTCLR.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbFILESELECTCLR.Name = "tsbFILESELECTCLR"
        Me.tsbFILESELECTCLR.Size = New System.Drawing.Size(29, 28)
        Me.tsbFILESELECTCLR.Text = "全解除"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.AutoSize = False
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(6, 29)
        '
        'tsbSLIDE_START
        '
        Me.tsbSLIDE_START.AutoSize = False
        Me.tsbSLIDE_START.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSLIDE_START.Image = CType(resources.GetObject("tsbSLIDE_START.Image"), System.Drawing.Image)
        Me.tsbSLIDE_START.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSLIDE_START.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSLIDE_START.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbSLIDE_START.Name = "tsbSLIDE_START"
        Me.tsbSLIDE_START.Size = New System.Drawing.Size(29, 28)
        Me.tsbSLIDE_START.Text = "スライドショー"
        Me.tsbSLIDE_START.Visible = False
        '
        'tsbEDIT_PICTURE
        '
        Me.tsbEDIT_PICTURE.AutoSize = False
        Me.tsbEDIT_PICTURE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEDIT_PICTURE.Image = CType(resources.GetObject("tsbEDIT_PICTURE.Image"), System.Drawing.Image)
        Me.tsbEDIT_PICTURE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEDIT_PICTURE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEDIT_PICTURE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbEDIT_PICTURE.Name = "tsbEDIT_PICTURE"
        Me.tsbEDIT_PICTURE.Size = New System.Drawing.Size(29, 28)
        Me.tsbEDIT_PICTURE.Text = "画像編集"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.AutoSize = False
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(6, 29)
        '
        'tsmLIBRARY_EXPORT
        '
        Me.tsmLIBRARY_EXPORT.AutoSize = False
        Me.tsmLIBRARY_EXPORT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmLIBRARY_EXPORT.Image = CType(resources.GetObject("tsmLIBRARY_EXPORT.Image"), System.Drawing.Image)
        Me.tsmLIBRARY_EXPORT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmLIBRARY_EXPORT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmLIBRARY_EXPORT.Margin = New System.Windows.Forms.Padding(0)
        Me.tsmLIBRARY_EXPORT.Name = "tsmLIBRARY_EXPORT"
        Me.tsmLIBRARY_EXPORT.Size = New System.Drawing.Size(29, 28)
        Me.tsmLIBRARY_EXPORT.Text = "エクスポート"
        '
        'pnlVIEWBOARD
        '
        Me.pnlVIEWBOARD.AllowDrop = True
        Me.pnlVIEWBOARD.AutoScroll = True
        Me.pnlVIEWBOARD.Controls.Add(Me.NetDanbooruView1)
        Me.pnlVIEWBOARD.Controls.Add(Me.ExplorerView1)
        Me.pnlVIEWBOARD.Controls.Add(Me.PreviewView1)
        Me.pnlVIEWBOARD.Controls.Add(Me.lsvMAIN)
        Me.pnlVIEWBOARD.Controls.Add(Me.vsbFLP)
        Me.pnlVIEWBOARD.Controls.Add(Me.PictureView)
        Me.pnlVIEWBOARD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVIEWBOARD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pnlVIEWBOARD.Location = New System.Drawing.Point(263, 103)
        Me.pnlVIEWBOARD.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlVIEWBOARD.Name = "pnlVIEWBOARD"
        Me.TableLayoutPanel3.SetRowSpan(Me.pnlVIEWBOARD, 2)
        Me.pnlVIEWBOARD.Size = New System.Drawing.Size(472, 334)
        Me.pnlVIEWBOARD.TabIndex = 10
        '
        'NetDanbooruView1
        '
        Me.NetDanbooruView1.BaseURL = Nothing
        Me.NetDanbooruView1.CurrentCachePath = Nothing
        Me.NetDanbooruView1.CurrentHistoryPath = Nothing
        Me.NetDanbooruView1.CurrentPath = Nothing
        Me.NetDanbooruView1.CurrentSettingPath = Nothing
        Me.NetDanbooruView1.CurrentTagConvertPath = Nothing
        Me.NetDanbooruView1.CurrentTagRemovePath = Nothing
        Me.NetDanbooruView1.CurrentTemporaryPath = Nothing
        Me.NetDanbooruView1.Encoding = Nothing
        Me.NetDanbooruView1.FormSize = New System.Drawing.Size(14, 249)
        Me.NetDanbooruView1.Location = New System.Drawing.Point(249, 22)
        Me.NetDanbooruView1.Name = "NetDanbooruView1"
        Me.NetDanbooruView1.NetFolderPath = Nothing
        Me.NetDanbooruView1.NetID = Nothing
        Me.NetDanbooruView1.NetType = csCore.xbNetType.danbooru
    End Sub
#End Region
End Class
