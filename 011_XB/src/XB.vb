' Declares the fields and controls of XB, a designer-generated partial Windows Forms class derived
' from csCore.Forms.csXBForm, along with one native import that formats byte counts through the
' Windows shell library. The fields fall into groups: startup flags, project folder paths,
' thumbnail and view board drawing settings, selection stacks, display lists, filter limits,
' threading flags, and splitter and animation state. Most view board settings come in pairs, a
' Project* field and a Current* field of the same type. Among the reference-typed fields, only
' hasDispState is created together with the object; every other one starts as Nothing until it is
' assigned. Value-typed fields start at zero, False, Color.Empty or their first enum member. The
' Friend WithEvents controls let Handles clauses bind to their events, so replacing a control
' instance also moves its handlers to the new instance.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32
Imports csCore
Imports csCore.Forms
Imports csCore.Lib
Imports csCore.Lib.Anime
Imports csCore.Lib.Arc
Imports csCore.Lib.Images
Imports csCore.PRTLib
Imports csEdit.Lib
Imports csView
Imports quasaTro

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    ''' <summary>
    ''' Imports the ANSI entry point of the shell function that turns a 64-bit byte count into a
    ''' short readable size string, such as a figure in KB or MB for values of a thousand bytes and
    ''' up. ExactSpelling stops the runtime from probing for other suffixed names, so the "A" entry
    ''' point and CharSet.Ansi must stay matched. VBByRefStr lets the native side write straight
    ''' into the VB string, so the caller must pre-size that string (for example with 32 spaces) and
    ''' pass that same length as uiBufSize. The text comes back in pszBuf and should be trimmed at
    ''' the first null character. Because SetLastError is True, Marshal.GetLastWin32Error can be
    ''' read after a call.
    ''' </summary>
    <DllImport("SHLWAPI.DLL", EntryPoint:="StrFormatByteSize64A", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function StrFormatByteSize64A( _
        ByVal qdw As Long, _
        <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pszBuf As String, _
        ByVal uiBufSize As Integer _
    ) As Integer
    End Function

#Region "XB Event / topメソッド"
#Region "■コンストラクタ"
#End Region
#Region "■FileDragDropProc"
    ''' <summary>
    ''' Boolean flag that starts False. Code that tests it before any assignment will treat that
    ''' view as not yet set up.
    ''' </summary>
    Private isDanbooruViewInit As Boolean

#End Region
#End Region
#Region "フィールド..."
    ''' <summary>
    ''' This is the first of eight fields with a double-underscore prefix. The seven Booleans start
    ''' False and __import_file starts Nothing, so any reader that runs before they are assigned
    ''' sees every option as off and no file given.
    ''' </summary>
    Private __notify As Boolean
    Private __recovery As Boolean
    Private __silent As Boolean
    Private __import As Boolean
    ''' <summary>
    ''' Holds a path string that sits beside the __import flag. VB's = operator treats Nothing as
    ''' equal to "", so a plain comparison with "" cannot tell "never set" apart from "set to
    ''' empty".
    ''' </summary>
    Private __import_file As String
    Private __noload As Boolean
    Private __default As Boolean
    Private __quit As Boolean
#Region "App設定用フィールド"
    '/// <summary>TileViewのサイズ</summary>
    '/// <summary>左ContainerのWidth</summary>
    Private LeftContainerWidth As Integer
    '/// <summary>左ContainerのSplitterPosition</summary>
    '/// <summary>左Containerの最小サイズ</summary>
    '/// <summary>左Containerの初期サイズ</summary>

    '/// <summary>右ContainerのWidth</summary>
    Private RightContainerWidth As Integer
    '/// <summary>右ContainerのSplitterPosition</summary>
    '/// <summary>右Containerの最小サイズ</summary>
    '/// <summary>右Containerの初期サイズ</summary>

    Private SelectStackNo As Integer

    ''' <summary>
    ''' Uses the same List(Of csFileInfo) type as the five numbered stack lists, so it can point at
    ''' any of them. If it is assigned by reference rather than copied, a change made through this
    ''' field also changes that slot.
    ''' </summary>
    Private CurrentSelectStackFiles As System.Collections.Generic.List(Of csFileInfo)

    ''' <summary>
    ''' The five stack slots are separate fields rather than an array. There are also five matching
    ''' menu items (mnuEDIT_SELECTSTACK_1 to _5) and five buttons (cmdSELECTSTACK_1 to _5). Adding a
    ''' sixth slot therefore needs a new field, a new menu item and a new button, and SelectStackNo
    ''' must be kept within the slots that exist.
    ''' </summary>
    Private SelectStackFiles1 As System.Collections.Generic.List(Of csFileInfo)
    Private SelectStackFiles2 As System.Collections.Generic.List(Of csFileInfo)
    Private SelectStackFiles3 As System.Collections.Generic.List(Of csFileInfo)
    Private SelectStackFiles4 As System.Collections.Generic.List(Of csFileInfo)
    Private SelectStackFiles5 As System.Collections.Generic.List(Of csFileInfo)


    ''' <summary>
    ''' Starts False, so UpdateStack is treated as inactive until this flag is set.
    ''' </summary>
    Private UseUpdateStack As Boolean

    ''' <summary>
    ''' Declared without New, so it is Nothing until a list is assigned. Calling Add or Count before
    ''' then throws NullReferenceException.
    ''' </summary>
    Private UpdateStack As System.Collections.Generic.List(Of csCore.UpdateStackInfo)
#End Region
#Region "フィールド..."
    ''' <summary>
    ''' An Integer starting at 0, which equals TrvIndex_Album. Before any assignment it therefore
    ''' compares equal to the album index and to no other TrvIndex_* constant.
    ''' </summary>
    Private c_TargetIndex As Integer
    ''' <summary>
    ''' The five TrvIndex_* constants take the consecutive values 0 to 4, so they can act as
    ''' zero-based positions. Any renumbering must keep them distinct and in step with whatever
    ''' collection they index.
    ''' </summary>
    Private Const TrvIndex_Album As Integer = 0
    Private Const TrvIndex_Tag As Integer = 1
    Private Const TrvIndex_Queue As Integer = 2
    Private Const TrvIndex_Keyword As Integer = 3
    ''' <summary>
    ''' Keeps the spelling "Trush", which the context menu ctmTRUSH and the field
    ''' CurrentProjectTrushFolder also use.
    ''' </summary>
    Private Const TrvIndex_Trush As Integer = 4

    'All 
    Private ExifImg As System.Drawing.Bitmap
    'All 
    '/// <summary>システムテーマのパス</summary>
    Private SystemThemePath As String

    'All 
    '/// <summary>システム上のXBライセンスモード</summary>
    Private LicenseMode As csCore.xbLicenseMode
    'All 
    '/// <summary>システム上のXBウィンドウモード</summary>
    Private WindowMode As csCore.xbWindowMode
    'TimerImageLoader
    '/// <summary>システム上のXB動作モード</summary>
    Private RunningMode As csCore.xbRunningMode


    'TimerImageLoader 
    '/// <summary>ロードするアイテムの数</summary>
    Private LoadItemCount As Integer
    '/// <summary>Number of background loads DispFindFile started</summary>
    Private LoadStartCount As Integer
    'All 
    '/// <summary>非同期処理を行うか否かのフラグ</summary>
    Private LoadAsync As Boolean
    '/// <summary>直前の非同期処理を行ったか否かのフラグ</summary>
    Private LastAsync As Boolean
    ''' <summary>
    ''' A path string that starts as Nothing, so the first comparison against a real path always
    ''' finds a difference.
    ''' </summary>
    Private LastDispFilePath As String
    'All 
    '/// <summary>スプラッシュスクリーンフォーム</summary>
    Private frmSplash As SplashForm


#End Region
#Region "画面サイズ設定用フィールド"
    ''' <summary>
    ''' Integer that starts at 0. Layout arithmetic that runs before it is assigned subtracts no
    ''' toolbar height.
    ''' </summary>
    Private MainToolBarHeight As Integer


    '/// <summary>テスト用</summary>
    Private WithEvents ToolForm_Library As Form

    '/// <summary>テスト用</summary>
    Private WithEvents ToolForm_Info As Form


    '/// <summary>ライブラリタブの表示を保持するためのフィールド</summary>
    Private LibraryViewVisibleType As csCore.xbLibraryViewVisibleType
    '/// <summary>ファイルインフォメーションタブの表示を保持するためのフィールド</summary>
    Private FileInfoViewVisibleType As csCore.xbFileInfoViewVisibleType

    '/// <summary>ライブラリタブの表示を保持するためのフィールド</summary>
    Private LastLibraryViewVisibleType As csCore.xbLibraryViewVisibleType
    '/// <summary>ファイルインフォメーションタブの表示を保持するためのフィールド</summary>
    Private LastFileInfoViewVisibleType As csCore.xbFileInfoViewVisibleType


#End Region
#Region "動作設定用フィールド"
    'All 
    '/// <summary>View設定用フィールド</summary>
    Private UseViewMode_XB_Thumbnail As Boolean
    'All 
    '/// <summary>View設定用フィールド</summary>
    Private UseViewMode_Win_Detail As Boolean
    'All 
    '/// <summary>View設定用フィールド</summary>
    Private UseViewMode_Win_Tile As Boolean

    '/// <summary>View設定用フィールド</summary>
    Private FileSelectOption As String


    '/// <summary>動作状態を持つフィールド</summary>
    Private DisplayMode As csCore.xbDisplayMode
    '/// <summary>タブ状態を持つフィールド</summary>
    Private DisplayType As csCore.xbFindType

    '/// <summary>サムネイル画像をメモリに展開表示を持つフィールド</summary>
    Private isThumbnailBitmapMemory As csCore.xbThumbnailBitmapMemory

#End Region


#Region "トップページ変数の宣言"
    '/// <summary>ProjectFolder</summary>
    Private CurrentProjectPath As String
    '/// <summary>ProjectFolder</summary>
    Private CurrentProjectFolder As String
    '/// <summary>ProjectName</summary>
    Private CurrentProjectName As String
    '/// <summary>ProjectData</summary>
    Private CurrentProjectDataFolder As String
    ''' <summary>
    ''' One of the CurrentProject*Folder strings. Like the others, it holds Nothing until a
    ''' project's paths are filled in, so a Path.Combine call on it before then fails.
    ''' </summary>
    Private CurrentProjectFilterFolder As String

    '/// <summary>ProjectHash</summary>
    Private CurrentProjectHashFolder As String
    '/// <summary>ProjectTagKeymap</summary>
    Private CurrentProjectTagKeymapFolder As String
    '/// <summary>ProjectTagClicker</summary>
    Private CurrentProjectTagClickerFolder As String

    '/// <summary>ProjectLibrary</summary>
    Private CurrentProjectLibraryFolder As String
    '/// <summary>ProjectLibraryLink</summary>
    Private CurrentProjectLinkFolder As String
    '/// <summary>ProjectTemp</summary>
    Private CurrentProjectTemporaryFolder As String
    '/// <summary>ProjectThumbnail</summary>
    Private CurrentProjectThumbFolder As String
    '/// <summary>ProjectThumbnailMA</summary>
    Private CurrentProjectMaFolder As String
    '/// <summary>ProjectThumbnailIndex</summary>
    Private CurrentProjectIndexFolder As String
    '/// <summary>ProjectThumbnailNET</summary>
    Private CurrentProjectNetFolder As String

    '/// <summary>ProjectSetting</summary>
    Private CurrentProjectSettingFolder As String
    '/// <summary>ProjectTrush</summary>
    Private CurrentProjectTrushFolder As String
    '/// <summary>ProjectUnknown</summary>
    Private CurrentProjectUnknownFolder As String

    'libChangeAlbum
    '/// <summary>Album</summary>
    Private CurrentAlbumName As String
    'libChangeAlbum
    '/// <summary>Album</summary>
    Private CurrentAlbumDirectoryName As String
    'libChangeAlbum
    '/// <summary>MiniAlbum</summary>
    Private CurrentMiniAlbumFileName As String

    'libChangeAlbum
    '/// <summary>TagKeymap</summary>
    Private CurrentTagKeymapFileName As String
    'libChangeAlbum
    '/// <summary>TagClicker</summary>
    Private CurrentTagClickerFileName As String


#End Region

#Region "ProjectLoad時設定フィールド"
    'libLoad_ProjectSettingLoad
    '/// <summary>プロジェクトのサムネイルのサイズ</summary>
    Private CurrentProjectThumbnailSize As Integer
    'libLoad_ProjectSettingLoad
    '/// <summary>プロジェクトのサムネイルの品質</summary>
    Private CurrentProjectThumbnailQuality As Integer

    'All
    '/// <summary>表示対象の全個数</summary>
    Private AllItemCount As Integer
    'libFilter_FilterMain 
    '/// <summary>実際の表示個数</summary>
    Private DisplayItemCount As Integer

    'All
    Private SelectedItem As System.Collections.Hashtable
    'All
    '/// <summary>選択アイテム数を保持する。</summary>
    Private SelectedItemCount As Integer


    'libFilter_FilterMain 
    '/// <summary>プロジェクトに含まれる全個数</summary>
    Private BreakerCount As Integer
#End Region

#Region "キャプチャ用フィールド"

#End Region

#Region "現在表示ビュー用フィールド"
    '/// <summary>フィルター表示機能</summary>
    Private DispFolderPath As String

    '/// <summary>フィルター表示機能</summary>
    Private DispFileName As String

    '/// <summary>フィルター表示機能</summary>
    Private DispLastFileMark As Boolean
#End Region

#Region "ViewBoardイベントComponent用フィールド"
    'All
    ''' <summary>マウスクリック通知処理用フラグ</summary>
    Private MiddleButtonClickActionFlg As String

    'All
    ''' <summary>ViewボードをクリックしたPoint情報を取得する</summary>
    Private ViewBoardClickedPoint As System.Drawing.Point
    'All
    ''' <summary>ViewボードをクリックしたIndex情報を取得する</summary>
    Private ViewBoardClickedIndex As Integer


    'All
    ''' <summary>ViewボードをドラッグしたPoint情報を取得する</summary>
    Private ViewBoardDraggedPoint As System.Drawing.Point


    ''' <summary>
    ''' Integer field that starts at 0.
    ''' </summary>
    Private mda As Integer
    'All
    Private DragDroppedPath() As String
#End Region

#Region "現在表示しているスライドショーの処理用フィールド"
    'libBmp_PaintBmp
    '/// <summary>画像表示の際の品質設定・補完モード</summary>
    Private PictureInterpolationMode As System.Drawing.Drawing2D.InterpolationMode
    'libBmp_PaintBmp
    '/// <summary>画像表示の際の品質設定・スムージングモード</summary>
    Private PictureSmoothingMode As System.Drawing.Drawing2D.SmoothingMode
    'libBmp_PaintBmp
    '/// <summary>画像表示の際の品質設定・品質モード</summary>
    Private PictureQualityMode As System.Drawing.Drawing2D.QualityMode

    'All
    '/// <summary>サムネイル表示の際の品質設定・補完モード</summary>
    Private ThumbnailInterpolationMode As System.Drawing.Drawing2D.InterpolationMode
    'All
    '/// <summary>サムネイル表示の際の品質設定・スムージングモード</summary>
    Private ThumbnailSmoothingMode As System.Drawing.Drawing2D.SmoothingMode
    'All
    '/// <summary>サムネイル表示の際の品質設定・品質モード</summary>
    Private ThumbnailQualityMode As System.Drawing.Drawing2D.QualityMode

    'libCreate_VCSetting
    '/// <summary>ViewBoardのcsVCオブジェクト格納フィールド</summary>
    Private CurrentVC As csCore.clsViewBoardControl
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageが保持するBitmapオブジェクトを格納するフィールド</summary>
    Private CurrentViewBoardBitmap As System.Drawing.Bitmap
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageのBackGroundImageを格納するフィールド</summary>
    Private CurrentBackGroundBitmap As System.Drawing.Bitmap

    'libCreate_VCSetting
    '/// <summary>ViewBoardImageの表示スタイルを格納するBitmapオブジェクトを格納するフィールド</summary>
    Private CurrentViewStyle As csCore.xbViewStyle
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageのスクロール表示方向を格納するフィールド</summary>
    Private CurrentViewScrollDirection As csCore.pvViewScrollDirection
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageの描画開始座標（マージン）を格納するフィールド</summary>
    Private CurrentViewBoardPaddingLeft As Integer
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageの描画開始座標（マージン）を格納するフィールド</summary>
    Private CurrentViewBoardPaddingTop As Integer
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageの描画開始座標（マージン）を格納するフィールド</summary>
    Private CurrentViewBoardPaddingRight As Integer
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageの描画開始座標（マージン）を格納するフィールド</summary>
    Private CurrentViewBoardPaddingBottom As Integer

    'libCreate_VCSetting
    '/// <summary>ViewBoardImageのスクロールタイミングを格納するフィールド</summary>
    Private CurrentViewBoardDispTimingOption As String
    'libCreate_VCSetting
    '/// <summary>ViewBoardImageの描画タイミングを格納する変数</summary>
    Private CurrentViewBoardPaintCourseOption As csCore.pvViewCource

    'libCreate_VCSetting
    '/// <summary>ViewBoardImageの起点を格納するフィールド</summary>
    Private CurrentViewBoardImageSourceOption As csCore.xbImageSource

    'libCreate_VCSetting
    '/// <summary>サムネイルサイズを格納するフィールド</summary>
    Private CurrentPclSize As Integer
    'libCreate_VCSetting
    '/// <summary>パディングサイズを格納するフィールド</summary>
    Private CurrentPCLPadding As Integer
    'libCreate_VCSetting
    '/// <summary>マージンサイズを格納するフィールド</summary>
    Private CurrentPCLMargin As Integer

    'libCreate_VCSetting
    '/// <summary>サムネイルの背景色の設定を格納するフィールド</summary>
    Private CurrentPCLBackColorOption As String
    'All
    '/// <summary>サムネイルの背景色を格納するフィールド</summary>
    Private CurrentPCLBackColor As System.Drawing.Color
    'libCreate_VCSetting
    '/// <summary>サムネイルの背景色の透明度の設定を格納するフィールド</summary>
    Private CurrentPCLBackColorOpacityOption As String
    'libCreate_VCSetting
    '/// <summary>サムネイルの背景色の透明度を格納するフィールド</summary>
    Private CurrentPCLBackColorOpacityValue As Integer

    'libCreate_VCSetting
    '/// <summary>サムネイルの枠線の色の設定を格納するフィールド</summary>
    Private CurrentPCLBorderColorOption As String
    'libCreate_VCSetting
    '/// <summary>サムネイルの枠線の色を格納するフィールド</summary>
    Private CurrentPCLBorderColor As System.Drawing.Color

    'libCreate_VCSetting
    '/// <summary>サムネイルの選択時背景色の設定を格納するフィールド</summary>
    Private CurrentPCLSelectBackColorOption As String
    'libCreate_VCSetting
    '/// <summary>サムネイルの選択時背景色を格納するフィールド</summary>
    Private CurrentPCLSelectBackColor As System.Drawing.Color

    'libCreate_VCSetting
    '/// <summary>サムネイルの強調時背景色の設定を格納するフィールド</summary>
    Private CurrentPCLHighLightColorOption As String
    'libCreate_VCSetting
    '/// <summary>サムネイルの強調時背景色を格納するフィールド</summary>
    Private CurrentPCLHighLightColor As System.Drawing.Color

    'libCreate_VCSetting
    '/// <summary>画像の枠線の色の設定を格納するフィールド</summary>
    Private CurrentPCLImageBorderColorOption As String
    'libCreate_VCSetting
    '/// <summary>画像の枠線の色を格納するフィールド</summary>
    Private CurrentPCLImageBorderColor As System.Drawing.Color

    'libCreate_VCSetting
    '/// <summary>画像の影の設定を格納するフィールド</summary>
    Private CurrentPCLDrawShadowOption As String
    'libCreate_VCSetting
    '/// <summary>画像の影の設定を格納するフィールド</summary>
    Private CurrentPCLDrawShadowDepth As Integer
    'libCreate_VCSetting
    '/// <summary>画像の影の設定を格納するフィールド</summary>
    Private CurrentPCLDrawEllipseOption As String

    'libCreate_VCSetting
    '/// <summary>オブジェクト名表示の設定を格納するフィールド</summary>
    Private CurrentDisplayObjectName As Boolean
    'libCreate_VCSetting
    '/// <summary>サムネイル画像ファイル名表示の設定を格納するフィールド</summary>
    Private CurrentDisplayImageFileName As Boolean
    'libCreate_VCSetting
    '/// <summary>サムネイル画像サイズ表示の設定を格納するフィールド</summary>
    Private CurrentDisplayImageSize As Boolean
    'libCreate_VCSetting
    '/// <summary>サムネイル画像タグ情報表示の設定を格納するフィールド</summary>
    Private CurrentDisplayImageTagInfo As Boolean
    'libCreate_VCSetting
    '/// <summary>サムネイル画像優先度表示の設定を格納するフィールド</summary>
    Private CurrentDisplayImagePriority As Boolean
    'libCreate_VCSetting
    '/// <summary>隠しファイルの表示の設定を格納するフィールド</summary>
    Private CurrentDisplayHiddenFile As Boolean
    'libCreate_VCSetting
    '/// <summary>テキストの背景色を格納するフィールド</summary>
    Private CurrentThumbnailTextBackColor As System.Drawing.Color
    'libCreate_VCSetting
    '/// <summary>テキストの文字色を格納するフィールド</summary>
    Private CurrentThumbnailTextForeColor As System.Drawing.Color
    'libCreate_VCSetting
    Private CurrentTargetBorderColor As System.Drawing.Color
    'libCreate_VCSetting
    '/// <summary>画像の背景色の設定を格納するフィールド</summary>
    Private CurrentIMVBackColorOption As String
    'libCreate_VCSetting
    '/// <summary>画像の背景色を格納するフィールド</summary>
    Private CurrentIMVBackColor As System.Drawing.Color
    'libCreate_VCSetting
    '/// <summary>画像の背景色の透明度の設定を格納するフィールド</summary>
    Private CurrentIMVBackColorOpacityOption As String
    'libCreate_VCSetting
    '/// <summary>画像の背景色の透明度を格納するフィールド</summary>
    Private CurrentIMVBackColorOpacityValue As Integer


#End Region

#Region "プロジェクト設定変数の宣言"
    'All
    ' ''' <summary>DislpayBmp</summary>
    Private ProjectViewBoardBitmap As System.Drawing.Bitmap
    'All
    ''' <summary>ViewBoardImageのスクロール表示方向を格納するフィールド</summary>
    Private ProjectViewScrollDirection As csCore.pvViewScrollDirection
    'All
    ''' <summary>ViewBoardImageの描画開始座標（マージン）を格納するフィールド</summary>
    Private ProjectViewBoardPaddingLeft As Integer
    ''' <summary>
    ''' Together with ProjectViewBoardPaddingLeft, these three give the four padding edges, matching
    ''' CurrentViewBoardPaddingLeft/Top/Right/Bottom. When padding is copied between the two sets,
    ''' all four edges need to move together to keep the drawing origin consistent.
    ''' </summary>
    Private ProjectViewBoardPaddingTop As Integer
    Private ProjectViewBoardPaddingRight As Integer
    Private ProjectViewBoardPaddingBottom As Integer
    'All
    ''' <summary>ViewBoardImageのスクロールタイミングを格納するフィールド</summary>
    Private ProjectViewBoardDispTimingOption As String
    'All
    '/// <summary>ViewBoardImageの描画タイミングを格納する変数</summary>
    Private ProjectViewBoardPaintCourseOption As csCore.pvViewCource

    'All
    ''' <summary>ViewBoardImageの起点を格納するフィールド</summary>
    Private ProjectViewBoardImageSourceOption As csCore.xbImageSource

    'All
    '''' <summary>サムネイルサイズを格納するフィールド</summary>
    Private ProjectPclSize As Integer
    'All
    '''' <summary>パディングサイズを格納するフィールド</summary>
    Private ProjectPCLPadding As Integer
    'All
    '''' <summary>マージンサイズを格納するフィールド</summary>
    Private ProjectPCLMargin As Integer

    'All
    '''' <summary>サムネイルの背景色の設定を格納するフィールド</summary>
    Private ProjectPCLBackColorOption As String
    'All
    '''' <summary>サムネイルの背景色を格納するフィールド</summary>
    Private ProjectPCLBackColor As System.Drawing.Color
    'All
    '''' <summary>サムネイルの背景色の透明度の設定を格納するフィールド</summary>
    Private ProjectPCLBackColorOpacityOption As String
    'All
    '''' <summary>サムネイルの背景色の透明度を格納するフィールド</summary>
    Private ProjectPCLBackColorOpacityValue As Integer

    'All
    '''' <summary>サムネイルの枠線の色の設定を格納するフィールド</summary>
    Private ProjectPCLBorderColorOption As String
    'All
    '''' <summary>サムネイルの枠線の色を格納するフィールド</summary>
    Private ProjectPCLBorderColor As System.Drawing.Color

    'All
    '''' <summary>サムネイルの選択時背景色の設定を格納するフィールド</summary>
    Private ProjectPCLSelectBackColorOption As String
    'All
    '''' <summary>サムネイルの選択時背景色を格納するフィールド</summary>
    Private ProjectPCLSelectBackColor As System.Drawing.Color

    'All
    '''' <summary>サムネイルの強調時背景色の設定を格納するフィールド</summary>
    Private ProjectPCLHighLightColorOption As String
    'All
    '''' <summary>サムネイルの強調時背景色を格納するフィールド</summary>
    Private ProjectPCLHighLightColor As System.Drawing.Color

    'All
    '''' <summary>画像の枠線の色の設定を格納するフィールド</summary>
    Private ProjectPCLImageBorderColorOption As String
    'All
    '''' <summary>画像の枠線の色を格納するフィールド</summary>
    Private ProjectPCLImageBorderColor As System.Drawing.Color

    'All
    '''' <summary>画像の影を描画するオプションを格納するフィールド</summary>
    Private ProjectPCLDrawShadowOption As String
    'All
    '''' <summary>画像の影の深度を格納するフィールド</summary>
    Private ProjectPCLDrawShadowDepth As Integer
    'All
    '''' <summary>画像の影の設定を格納するフィールド</summary>
    Private ProjectPCLDrawEllipseOption As String

    'All
    '''' <summary>オブジェクト名表示の設定を格納するフィールド</summary>
    Private ProjectDisplayObjectName As Boolean
    'All
    '''' <summary>サムネイル画像ファイル名表示の設定を格納するフィールド</summary>
    Private ProjectDisplayImageFileName As Boolean
    'All
    '''' <summary>サムネイル画像サイズ表示の設定を格納するフィールド</summary>
    Private ProjectDisplayImageSize As Boolean
    'All
    '''' <summary>サムネイル画像タグ情報表示の設定を格納するフィールド</summary>
    Private ProjectDisplayImageTagInfo As Boolean
    'All
    '''' <summary>サムネイル画像優先度表示の設定を格納するフィールド</summary>
    Private ProjectDisplayImagePriority As Boolean
    'All
    '''' <summary>隠しファイルの表示の設定を格納するフィールド</summary>
    Private ProjectDisplayHiddenFile As Boolean
    'All
    Private ProjectIMVDisplayImageTagInfo As Boolean
    'All
    '''' <summary>テキストの背景色を格納するフィールド</summary>
    Private ProjectThumbnailTextBackColor As System.Drawing.Color
    'All
    '''' <summary>テキストの文字色を格納するフィールド</summary>
    Private ProjectThumbnailTextForeColor As System.Drawing.Color
    'All
    Private ProjectTargetBorderColor As System.Drawing.Color
    'All
    '''' <summary>画像の背景色の設定を格納するフィールド</summary>
    Private ProjectIMVBackColorOption As String
    'All
    '''' <summary>画像の背景色を格納するフィールド</summary>
    Private ProjectIMVBackColor As System.Drawing.Color
    'All
    '''' <summary>画像の背景色の透明度の設定を格納するフィールド</summary>
    Private ProjectIMVBackColorOpacityOption As String
    'All
    '''' <summary>画像の背景色の透明度を格納するフィールド</summary>
    Private ProjectIMVBackColorOpacityValue As Integer


#End Region

#Region "表示インデックスープロージェクト設定変数の宣言"

    'All
    '/// <summary>オブジェクト単位での表示移行するか否かのフラグ</summary>
    'All
    '/// <summary>拡張子単位での表示移行するか否かのフラグ</summary>
    'All
    '/// <summary>サイズ単位での表示移行するか否かのフラグ</summary>
    'All
    '/// <summary>タグ単位での表示移行するか否かのフラグ</summary>
    'All
    '/// <summary>ミニスライドショーを起動するか否かのフラグ</summary>
    Private MiniSlideViewUse As Boolean
    'All
    '/// <summary>ミニスライドショーのサイズ</summary>
    Private MiniSlideViewSize As Integer
    'All
    '/// <summary>ミニスライドショーのスライド時間（ms）</summary>
    Private MiniSlideViewTime As Single
    'All
    '/// <summary>ミニスライドショーの背景色</summary>
    Private MiniSlideViewBackColor As System.Drawing.Color

    'All
    Private UseTagKeymap As Boolean

    'All
    'libFilter_FilterMain
    '/// <summary>表示制限の設定を格納するフィールド</summary>
    Private DispFileLimitOption As String
    'All
    'libFilter_FilterMain
    '/// <summary>アルバムに対するフィルタ表示数制限の設定を格納するフィールド</summary>
    Private DispFileLimitAlbum As Integer
    'All
    'libFilter_FilterMain
    Private DispFileLimitFind As Integer
    'All
    'libFilter_FilterMain
    '/// <summary>タグに対するフィルタ表示数制限の設定を格納するフィールド</summary>
    Private DispFileLimitTag As Integer
    'All
    'libFilter_FilterMain
    '/// <summary>その他（ミニアルバムやプロジェクト）に対するフィルタ表示数制限の設定を格納するフィールド</summary>
    Private DispFileLimitMiniAlbum As Integer

#End Region

#Region "ビューのスライドショー機能"
    'libSlideView 
    '/// <summary>ビューのスライドを行う際の遷移時間を制御する変数</summary>
    Private tick As Integer

    'libSlideView 
    '/// <summary>現在表示されているBitmap情報を取得するオブジェクト</summary>

    '/// <summary>フィルタ表示前の表示オブジェクトのBitmapリスト</summary>


    '/// <summary>表示データ情報</summary>
    Private NowPaintInfo As csCore.PaintInfo


    'libSlideView 
    '/// <summary>現在表示されているBitmapオブジェクトの座標情報</summary>


#End Region

#Region "データ処理用フィールド"
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private AlbumGroupList As List(Of csCore.AlbumGroupInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private AlbumList As List(Of csCore.AlbumInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private TagGroupList As List(Of csCore.TagGroupInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private TagList As List(Of csCore.TagInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private TagKeymapList As List(Of csCore.TagKeymapInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private TagClickerList As List(Of csCore.TagClickerInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private QueueGroupList As List(Of csCore.QueueGroupInfo)
    '/// <summary>表示用リストオブジェクト</summary>
    Private QueueList As List(Of csCore.QueueInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private KeywordList As List(Of csCore.KeywordInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private ExtList As List(Of csCore.ExtInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private SizeList As List(Of csCore.SizeInfo)
    'libFilter_FilterMain 
    '/// <summary>表示用リストオブジェクト</summary>
    Private MAList As List(Of csCore.MAInfo)


    'libFilter_FilterMain 
    '/// <summary>フィルタリング実行の有無</summary>
    Private isFiltering As Boolean

    'libFilter_FilterMain 
    '/// <summary>表示制限の設定を格納するフィールド</summary>
    Private hasDispState As New System.Collections.Hashtable

    '/// <summary>サムネイルに表示するサムネイル画像（形式）を格納するフィールド</summary>
    Private IconsThumbnailPicture As System.Drawing.Bitmap
    '/// <summary>サムネイルに表示するリンク画像（形式）を格納するフィールド</summary>
    Private IconsLinkPicture As System.Drawing.Bitmap

    '/// <summary>サムネイルに表示するオリジナル画像（形式）を格納するフィールド</summary>
    Private IconsOriginalPicture As System.Drawing.Bitmap
    '/// <summary>サムネイルに表示する隠し画像（形式）を格納するフィールド</summary>
    Private IconsHidePicture As System.Drawing.Bitmap


#End Region

#Region "マルチスレッディング変数の宣言"
    'libThreading_displayThumbnail
    '/// <summary>処理を実行しているか否かを決定するフラグ</summary>
    Private c_Processing As Boolean
    'libThreading_displayThumbnail
    '/// <summary>処理を一時中断するか否かを決定するフラグ</summary>
    Private c_Suspend As Boolean
    'libThreading_displayThumbnail
    '/// <summary>スレッドを終了するか否かを決定するフラグ</summary>
    Private c_ExitEvents As Boolean


    'libThreading_displayThumbnail
    '/// <summary>サムネイル表示スレッドを定義したオブジェクト</summary>
    Private rt As Thread
    'libThreading_displayThumbnail
    '/// <summary>スレッド同期用オブジェクト</summary>

#End Region

#Region "リサイズ用フィールド"
    'libFormResize
    Private tt As Thread
    'libFormResize
    Private SplitPanel As Panel
    'libFormResize_SplitterMove
    '/// <summary>SplitterBoxのMouseダウンフラグ</summary>
    Private isSplitPanelMouseDown As Boolean
    'libFormResize_SplitterMove
    '/// <summary>SplitterBox上でのClick開始座標</summary>
    Private SplitPanelMouseDownLocation As System.Drawing.Point
    'libFormResize_SplitterMove
    '/// <summary>MouseダウンでClickした座標</summary>
    Private SplitPanelMouseDownMousePoint As System.Drawing.Point

    'libFormResize_SplitterMove
    '/// <summary>左ContainerのWidth</summary>
    Private LeftContainerInitWidth As Integer
    'libFormResize_SplitterMove
    '/// <summary>左ContainerのWidth</summary>
    Private LeftContainerObjInitWidth As Integer

#End Region

#Region "アニメーション用フィールド"
    ''' <summary>
    ''' The animation fields are declared without New and start as Nothing and 0.
    ''' </summary>
    Private sa As ScreenAnimate
    Private nl As csCore.Forms.csPanel
    Private mt As Integer

#End Region

    ''' <summary>
    ''' Boolean that starts False, so a drag begins with the multi-select state off until it is set.
    ''' </summary>
    Private MultiSelectDragAction As Boolean
#End Region


#Region "TopMenuクリック時にCloseする"
    ''' <summary>
    ''' Keeping this SelectFilterForm instance in a field, rather than a local variable, leaves it
    ''' reachable from any member of the class after it is shown. Until one is assigned it is
    ''' Nothing, so it must be checked before Close or Dispose is called.
    ''' </summary>
    Private objSelectFilterForm As SelectFilterForm
#End Region

#Region "Bmp用マーカー"
    ''' <summary>
    ''' Integer field that starts at 0.
    ''' </summary>
    Private dt As Integer

#End Region

#Region "コントロール"

    'VS のウィンドウ デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' From here down, each control is Friend WithEvents. Assigning a new instance to one of these
    ''' fields detaches the Handles-bound handlers from the old object and attaches them to the new
    ''' one. Setting a field to Nothing removes those bindings.
    ''' </summary>
    Friend WithEvents trvMINIALBUM As csCore.Forms.csTreeView
    Friend WithEvents tapDISPLAYEXPLORER As System.Windows.Forms.TabPage
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' ImageList used by the explorer tree. Nodes refer to images by index or key, so removing or
    ''' reordering images shifts which icon each node shows.
    ''' </summary>
    Friend WithEvents imlEXPLORER As System.Windows.Forms.ImageList
    Friend WithEvents tsMAINTOOL2_1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Split button whose ButtonClick event fires for the main face and whose DropDown shows the
    ''' three view items below. Those three items (thumbnail, detail, tile) correspond to the three
    ''' UseViewMode_* Boolean fields.
    ''' </summary>
    Friend WithEvents tsbVIEWCHANGE As System.Windows.Forms.ToolStripSplitButton
    ''' <summary>
    ''' A second ImageList. As with imlEXPLORER, controls that reference images by index depend on
    ''' the order of the images.
    ''' </summary>
    Friend WithEvents imlICON25 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Six move buttons in two directions, each direction in three variants (no suffix, 2 and 3),
    ''' next to the mini-album create and folder create buttons.
    ''' </summary>
    Friend WithEvents cmdMAMOVEUP As System.Windows.Forms.Button
    Friend WithEvents cmdMAMOVEUP3 As System.Windows.Forms.Button
    Friend WithEvents cmdMAMOVEUP2 As System.Windows.Forms.Button
    Friend WithEvents cmdMAMOVEDOWN3 As System.Windows.Forms.Button
    Friend WithEvents cmdMAMOVEDOWN2 As System.Windows.Forms.Button
    Friend WithEvents cmdMAMOVEDOWN As System.Windows.Forms.Button
    Friend WithEvents cmdMAMINIALBUMCRT As System.Windows.Forms.Button
    Friend WithEvents cmdMAFOLDERCRT As System.Windows.Forms.Button
    Friend WithEvents tsbVIEWCHANGE_THUMBNAIL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbVIEWCHANGE_DETAIL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbVIEWCHANGE_TILE As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Main list view of type csCore.Forms.csListView. The three view-change menu items sit beside
    ''' it for switching its display style.
    ''' </summary>
    Friend WithEvents lsvMAIN As csCore.Forms.csListView
    ''' <summary>
    ''' Split button with two drop-down items, declared next to the FileSelectOption string field.
    ''' </summary>
    Friend WithEvents tsbSELECTOPTION As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsbSELECTOPTION_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSELECTOPTION_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbVIEWDETAILSETTING As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator44 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The select-all and clear-selection buttons are separated by ToolStripSeparator47. Separators
    ''' have no events of their own.
    ''' </summary>
    Friend WithEvents tsbFILESELECTALL As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFILESELECTCLR As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The numbered StripContainer fields and stpTAG/stpKEYWORD are all csCore.Forms.StripContainer
    ''' instances, named by number rather than by purpose except for those two.
    ''' </summary>
    Friend WithEvents StripContainer2 As csCore.Forms.StripContainer
    Friend WithEvents flpFILEINFO As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents StripContainer3 As csCore.Forms.StripContainer
    Friend WithEvents StripContainer4 As csCore.Forms.StripContainer
    Friend WithEvents StripContainer5 As csCore.Forms.StripContainer
    Friend WithEvents stpTAG As csCore.Forms.StripContainer
    Friend WithEvents stpKEYWORD As csCore.Forms.StripContainer
    Friend WithEvents StripContainer9 As csCore.Forms.StripContainer
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator45 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Sort split button. Its items tsbSORT_1 to _6 and tsbSORT_10, plus tsbSORT_DESC and
    ''' tsbSORT_USERSORT_SETTING, are declared further down and are not listed in numeric order.
    ''' </summary>
    Friend WithEvents tsbSORT As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsbTAGFORMDISP As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A single ToolTip component can supply tips for many controls through SetToolTip, so one
    ''' instance serves the whole form.
    ''' </summary>
    Friend WithEvents ttpMSG As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Split button with three visibility items and a float item (tsbTREE_FLOAT), separated by
    ''' ToolStripSeparator49.
    ''' </summary>
    Friend WithEvents tsbTREEVISIBLE As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsbTREEVISIBLE_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbTREEVISIBLE_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbTREEVISIBLE_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbTREE_FLOAT As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Split button grouping display menu items for tag, keyword, mini album, trash, tag tree and
    ''' tag list.
    ''' </summary>
    Friend WithEvents tsbDETAILDISP As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuDISP_TAG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_KEYWORD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDISP_MINIALBUM As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Top display menu with album, tag, keyword and mini-album items. These parallel the mnuDISP_*
    ''' items under tsbDETAILDISP, so a change to one set usually needs the same change in the
    ''' other.
    ''' </summary>
    Friend WithEvents tsmMENU_DISP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_DISP_ALBUM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_DISP_TAG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_DISP_KEYWORD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmMENU_DISP_MINIALBUM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_SP3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmMENU_LOCATIONMOVE_PARENT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_EXEC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmMENU_ALBUM_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_TAG_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_KEYWORD_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_SP4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Context menu with two recovery choices, back to the original album or into a new album,
    ''' separated by ToolStripSeparator18.
    ''' </summary>
    Friend WithEvents ctmTRUSH As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmTRUSH_ORGALBUM_RECOVERY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmTRUSH_NEWALBUM_RECOVERY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_ALBUM_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_TAG_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_KEYWORD_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTOOL_SYSTEMOPTION As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPVT As System.Windows.Forms.Panel
    Friend WithEvents mnuDISP_TRUSH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_TAGTREE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_TAGLIST As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' NotifyIcon paired with the ctmNOTIFY context menu and the mnuWINDOW_TASKTRAY and
    ''' tsmNOTIFY_RESUME_WINDOW items. A NotifyIcon left Visible when the process ends can leave a
    ''' stale icon in the notification area until the pointer passes over it, so it should be hidden
    ''' or disposed before exit.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ctmNOTIFY As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmNOTIFY_IMPORT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmNOTIFY_END As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWINDOW_TASKTRAY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNOTIFY_RESUME_WINDOW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTOOL_IMPORT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grpOBJECT_VIEW As System.Windows.Forms.GroupBox
    Friend WithEvents pnlOBJECT As csCore.Forms.csPanel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms Timer, so its Tick event runs on the UI thread. A handler can touch controls
    ''' directly without Invoke, but it also blocks the UI while it runs.
    ''' </summary>
    Friend WithEvents timVBHold As System.Windows.Forms.Timer
    Friend WithEvents grpLIBRARY As System.Windows.Forms.GroupBox
    Friend WithEvents tsbSLIDE_START As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The two labels inside the object view group show a name and a count, mirroring the
    ''' tslOBJECT_NAME and tslOBJECT_COUNT toolbar labels declared later.
    ''' </summary>
    Friend WithEvents lblOBJECTVIEW_NAME As System.Windows.Forms.Label
    Friend WithEvents lblOBJECTVIEW_COUNT As System.Windows.Forms.Label
    Friend WithEvents tsmALBUM_OPEN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctmTAG As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmTAG_OPEN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdMASETTING As System.Windows.Forms.Button
    ''' <summary>
    ''' A second Windows Forms Timer. Like timVBHold, its Tick event fires on the UI thread and only
    ''' while Enabled is True.
    ''' </summary>
    Friend WithEvents timRefresh2 As System.Windows.Forms.Timer
    Friend WithEvents mnuTOOL_LIBRARY_ALBUM_CHECK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Share menu whose sub-items are named for public services, beside the picture-convert item.
    ''' </summary>
    Friend WithEvents mnuSHARE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSHARE_PICASA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPICTURE_CONVERT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSHARE_TWITTER As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Sort items, declared here in the order 1, 2, 5, 6, 4, 3. Declaration order has no effect on
    ''' the order of the drop-down, which is set when the items are added to tsbSORT.
    ''' </summary>
    Friend WithEvents tsbSORT_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSORT_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSORT_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSORT_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSORT_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSORT_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmALBUM_HIDE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmALBUM_THUMBNAIL_UPD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_ALBUMGROUP_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Select-stack menu with five numbered items. Each item lines up with one of the
    ''' SelectStackFiles1 to 5 fields and one of the cmdSELECTSTACK_1 to 5 buttons.
    ''' </summary>
    Friend WithEvents mnuEDIT_SELECTSTACK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEDIT_SELECTSTACK_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEDIT_SELECTSTACK_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEDIT_SELECTSTACK_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEDIT_SELECTSTACK_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEDIT_SELECTSTACK_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTOOL_TAGGROUP_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblDISPALBUMNAME As System.Windows.Forms.Label
    Friend WithEvents StripContainer10 As csCore.Forms.StripContainer
    Friend WithEvents StripContainer13 As csCore.Forms.StripContainer
    Friend WithEvents StripContainer14 As csCore.Forms.StripContainer
    ''' <summary>
    ''' Button counterparts of the special-selection menu items for duplicate files, specified tag
    ''' and specified file name.
    ''' </summary>
    Friend WithEvents cmdDUPLICATEFILE_SELECT As System.Windows.Forms.Button
    Friend WithEvents cmdSPECIFIEDFILETAG_SELECT As System.Windows.Forms.Button
    Friend WithEvents cmdSPECIFIEDFILENAME_SELECT As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared here from 5 down to 1. Each button lines up with the same-numbered stack slot and
    ''' menu item.
    ''' </summary>
    Friend WithEvents cmdSELECTSTACK_5 As System.Windows.Forms.Button
    Friend WithEvents cmdSELECTSTACK_4 As System.Windows.Forms.Button
    Friend WithEvents cmdSELECTSTACK_3 As System.Windows.Forms.Button
    Friend WithEvents cmdSELECTSTACK_2 As System.Windows.Forms.Button
    Friend WithEvents cmdSELECTSTACK_1 As System.Windows.Forms.Button
    Friend WithEvents mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_TAGKEYMAP_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Design submenu with toggles for the object name and the mini slide view. These correspond to
    ''' the CurrentDisplayObjectName and MiniSlideViewUse Boolean fields.
    ''' </summary>
    Friend WithEvents mnuDISP_DESIGN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_DESIGN_DISP_OBJECTNAME As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDISP_DESIGN_DISP_MINISLIDEVIEW As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Queue manager entries appear both in the tool menu and as ctmLIBRARY_QUEUE_MANAGER, so the
    ''' two entries have separate Click events.
    ''' </summary>
    Friend WithEvents mnuTOOL_QUEUE_MANAGER As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ctmLIBRARY_QUEUE_MANAGER As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator78 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Priority submenu with up, down, reset and specified items, declared in pieces on either side
    ''' of ToolStripSeparator79. Its companion display toggle is mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.
    ''' </summary>
    Friend WithEvents tsmPICTURE_PRIORITY As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsmPICTURE_PRIORITY_UP As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsmPICTURE_PRIORITY_DOWN As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator79 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents tsmPICTURE_PRIORITY_RESET As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuDISP_DESIGN_DISP_IMAGE_PRIORITY As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Queue export submenu with two targets, a folder and a project.
    ''' </summary>
    Friend WithEvents tsmQUEUE_EXPORT As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsmQUEUE_EXPORT_FOLDER As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsmQUEUE_EXPORT_PROJECT As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator81 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ToolStripSeparator83 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuDISP_HIDE_FILE_DISP As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator84 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Two project-filter menu items: tsmFILTER_USE_PROJECT_FILTER and, further down,
    ''' tsmFILTER_PROJECT_FILTER_SETTING.
    ''' </summary>
    Friend WithEvents tsmFILTER_USE_PROJECT_FILTER As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Hide-setting submenu with show and hide items. The display-side toggle is
    ''' mnuDISP_HIDE_FILE_DISP.
    ''' </summary>
    Friend WithEvents tsmPICTURE_HIDE_SETTING As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsmPICTURE_HIDE_SETTING_SHOW As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsmPICTURE_HIDE_SETTING_HIDE As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsmPICTURE_PRIORITY_SPECIFIED As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator85 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Descending sort appears twice, as tsbSORT_DESC here and as mnuDISP_SORT_DESC below. If both
    ''' carry a check state, they need to be kept in agreement.
    ''' </summary>
    Friend WithEvents tsbSORT_DESC As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator86 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuDISP_SORT_DESC As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator87 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents tsmFILTER_PROJECT_FILTER_SETTING As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Memo entry: the menu item here, plus the txtDISPFILEMEMO text box and its set and cancel
    ''' buttons inside StripContainer1.
    ''' </summary>
    Friend WithEvents tsmPICTURE_MEMO_SET As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents StripContainer1 As csCore.Forms.StripContainer

    Friend WithEvents txtDISPFILEMEMO As System.Windows.Forms.TextBox

    Friend WithEvents cmdDISPFILEMEMO_SET As System.Windows.Forms.Button

    Friend WithEvents cmdDISPFILEMEMO_CANCEL As System.Windows.Forms.Button

    ''' <summary>
    ''' Toolbar status labels (object, object name, object count, file info, status), each divided
    ''' from the next by its own separator.
    ''' </summary>
    Friend WithEvents tslOBJECT As System.Windows.Forms.ToolStripLabel

    Friend WithEvents ToolStripSeparator88 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents tslOBJECT_NAME As System.Windows.Forms.ToolStripLabel

    Friend WithEvents ToolStripSeparator89 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents tslOBJECT_COUNT As System.Windows.Forms.ToolStripLabel

    Friend WithEvents ToolStripSeparator90 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents tslFILEINFO As System.Windows.Forms.ToolStripLabel

    Friend WithEvents ToolStripSeparator91 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents tslSTATUS As System.Windows.Forms.ToolStripLabel

    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' User-sort setting and sort item 10 exist both under the display menu (mnuDISP_SORT_*) and
    ''' under the sort split button (tsbSORT_*).
    ''' </summary>
    Friend WithEvents mnuDISP_SORT_USERSORT_SETTING As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuDISP_SORT_10 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsbSORT_10 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator92 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents tsbSORT_USERSORT_SETTING As System.Windows.Forms.ToolStripMenuItem
#End Region


End Class
