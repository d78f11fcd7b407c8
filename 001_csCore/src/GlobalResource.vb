''' <summary>
''' Keeps program-wide state in one module: fixed names and file names, public lists and tables of
''' image, archiver, keymap, tag and list-view definitions, a set of filter flags, and default
''' values for the view, thumbnail-list and memo settings. The fields are plain module variables
''' shared by every thread, and they start as Nothing or False until other code fills them.
''' ImageLoader and CheckFile read ManagedImageTypeList directly. The defaults are Const, so their
''' values are compiled into each caller, and a change reaches only code rebuilt against them.
''' </summary>
Public Module GlobalResource
    Public Const ApplicationName As String = "XB"             'アプリケーション名

    ''' <summary>
    ''' A bare file name, so when it is used as a path it resolves against the process's current
    ''' directory.
    ''' </summary>
    Public Const SystemConfigPath As String = "SystemSetting.cfg"       '共通設定ファイルパス

    Public Const ProjectReaderbleVersion As String = "1.8.1.0"  '読み込み可能なプロジェクトバージョン

    ''' <summary>
    ''' iExif, KeymapHashList and TagKeymapHashList are untyped Hashtables, so keys and values come
    ''' back as Object and readers must cast them.
    ''' </summary>
    Public iExif As Hashtable
    ''' <summary>
    ''' This list must be filled before an ImageLoader is built or CheckFile runs, since both
    ''' enumerate it with For Each and a Nothing list throws. Each entry's Extension is a
    ''' ";"-separated list matched item by item, so "jpg;jpeg" matches "jpg" but not "jp".
    ''' </summary>
    Public ManagedImageTypeList As List(Of ManagedImageTypeInfo)
    Public LoadArchiverTypeList As List(Of LoadArchiverTypeInfo)
    Public KeymapTypeList As List(Of KeymapTypeInfo)
    Public KeymapHashList As Hashtable
    Public DefaultSortInfo As SortInfo
    Public FileListViewItemDefList As List(Of FileListViewItemDef)
    Public FileListViewItemTypeList As List(Of xbFileListViewItemType) 'ファイルリストビュー項目タイプ
    Public TagKeymapTypeList As List(Of KeymapTypeInfo)
    Public TagKeymapHashList As Hashtable
    Public TagClickerTypeList As List(Of ClickerInfo)
    Public SetTagInfoList As List(Of SetTagInfo)
    Public NetLists As List(Of NetListInfo)  'Net関連情報
    ''' <summary>
    ''' Setting the flag does not create the manager; LibraryCatalogs stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Public UseLibraryCatalogManager As Boolean
    Public LibraryCatalogs As LibraryCatalogManager


    ''' <summary>
    ''' Module Booleans start False and the mark string starts as Nothing, so until assigned every
    ''' flag reads as off.
    ''' </summary>
    Public isAllFilters_Tag As Boolean
    Public isAllFilters_Tag_Mark As String
    Public isAllFilters_TagCount As Boolean
    Public isAllFilters_FileName As Boolean
    Public isAllFilters_AlbumName As Boolean
    Public isAllFilters_Extension As Boolean
    Public isAllFilters_FileSize As Boolean
    Public isAllFilters_Width As Boolean
    Public isAllFilters_Height As Boolean
    Public isAllFilters_Keyword As Boolean
    Public isAllFilters_Hash As Boolean

    '--------------------------------------------------------------------
    'デフォルト設定値
    '--------------------------------------------------------------------
    'ビューボード基本設定
    Public Const DefaultViewBoardOption As String = "1"
    ''' <summary>
    ''' Colors are six hex digits in RRGGBB order, the form GetColor reads; "FFFFFF" is white and
    ''' "000000" is black.
    ''' </summary>
    Public Const DefaultViewBoardOption1BackColor As String = "FFFFFF"
    Public Const DefaultViewBoardOption2BackColor1 As String = "000000"
    Public Const DefaultViewBoardOption2BackColor2 As String = "FFFFFF"
    Public Const DefaultViewBoardOption2Cource As String = "1" '描画コース
    Public Const DefaultViewBoardOption3FilePath As String = ""
    Public Const DefaultViewBoardOption4FolderPath As String = ""
    Public Const DefaultViewBoardOption4Random As Boolean = True
    Public Const DefaultViewBoardOption4RefreshTime As Integer = 10
    ''' <summary>
    ''' The general padding and the four side paddings are separate constants, so each one can be
    ''' changed alone.
    ''' </summary>
    Public Const DefaultViewBoardPadding As Integer = 10
    Public Const DefaultViewBoardPaddingTop As Integer = 10
    Public Const DefaultViewBoardPaddingBottom As Integer = 10
    Public Const DefaultViewBoardPaddingLeft As Integer = 10
    Public Const DefaultViewBoardPaddingRight As Integer = 10
    'サムネイル一覧基本設定
    Public Const DefaultPCLViewBoardPaintCourseOption As pvViewCource = pvViewCource.LeftToRight
    Public Const DefaultPCLViewBoardDispTimingOption As String = "item" 'thumnail
    Public Const DefaultPCLViewBoardImageSourceOption As String = "thumbnail" 'detail

    '表示サイズ
    Public Const DefaultPCLSize As Integer = 150
    '余白
    Public Const DefaultPCLPadding As Integer = 10
    Public Const DefaultPCLPaddingTop As Integer = 10
    Public Const DefaultPCLPaddingBottom As Integer = 10
    Public Const DefaultPCLPaddingLeft As Integer = 10
    Public Const DefaultPCLPaddingRight As Integer = 10
    '余白(マージン)
    Public Const DefaultPCLMargin As Integer = 10
    '表示色設定()
    Public Const DefaultPCLBackColorOption As String = "1"
    Public Const DefaultPCLBackColorOption2BackColor As String = "FFFFFF"
    Public Const DefaultPCLBackColorOption2Opacity As Boolean = False  '透過
    Public Const DefaultPCLBackColorOption2OpacityValue As Integer = 100 '透過率

    Public Const DefaultPCLBorderColorOption As String = "2"
    Public Const DefaultPCLBorderColorOption2BackColor As String = "000000"

    Public Const DefaultPCLSelectBackColorOption As String = "2"
    Public Const DefaultPCLSelectBackColorOption2BackColor As String = "FFC0CB"

    Public Const DefaultPCLHighLightColorOption As String = "2"
    Public Const DefaultPCLHighLightColorOption2Color As String = "ADFF2F"

    Public Const DefaultPCLImageBorderColorOption As String = "1"
    Public Const DefaultPCLImageBorderColorOption2BackColor As String = "000000"
    '影の描画:1=描画しない、2=描画する
    Public Const DefaultPCLDrawShadowOption As String = "1"
    '影の深さ
    Public Const DefaultPCLDrawShadowDepth As Integer = 5

    Public Const DefaultViewImageDispOption As String = "normal"
    'スクロール方向
    Public Const DefaultViewScrollDirection As pvViewScrollDirection = pvViewScrollDirection.Vertical
    'ImageMemoView
    'Default色設定
    Public Const DefaultIMVBackColorOption As String = "2"
    Public Const DefaultIMVBackColorOption2BackColor As String = "FFFFFF"
    Public Const DefaultIMVBackColorOption2Opacity As Boolean = False  '透過
    Public Const DefaultIMVBackColorOption2OpacityValue As Integer = 100 '透過率

    'その他
    Public Const DefaultOpenAppOption As String = "1"
    Public Const DefaultEditerAppOption As String = "2"
    Public Const DefaultEditerApp2Path As String = "mspaint.exe"
    Public Const DefaultImageMemoForeColor As String = "000000"
    Public Const DefaultImageMemoBackColor As String = "FFFFFF"

    ''' <summary>
    ''' These image-view defaults are typed as the viewer enums, so they hold enum members rather
    ''' than the digit strings used by the options above.
    ''' </summary>
    Public Const DefaultImageViewMode As pvViewMode = pvViewMode.Page
    Public Const DefaultImageViewStyle As pvViewStyle = pvViewStyle.Single
    Public Const DefaultImageViewScrollMode As pvViewScrollMode = pvViewScrollMode.Page
    Public Const DefaultImageViewCource As pvViewCource = pvViewCource.LeftToRight
    Public Const DefaultImageViewPosition As pvViewPosition = pvViewPosition.Center1

    Public Const DefaultImageThumbnailDisp As Boolean = False
    Public Const DefaultImageThumbnailPosition As pvThumbnailPosition = pvThumbnailPosition.Bottom
    Public Const DefaultImageBookmarkDisp As Boolean = False

    Public Const LastFilterFileName As String = "lastfilter.xif"
    Public Const ProjectFilterFileName As String = "projectfilter.xif"
End Module
