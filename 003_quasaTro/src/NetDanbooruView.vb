' A Windows Forms user control's designer-side partial class: it releases the designer's component
' container on disposal, declares the child controls as WithEvents fields, and holds the control's
' private state. That state covers folder and file paths, a base URL, option words, an encoding, a
' suspend flag, and lists of loaded pages, data IDs, tags, download files and bitmaps, plus the
' current selection. The constructor calls InitializeComponent before anything else, so the
' control fields are assigned before other code of the class reads them.
Imports System.Text
Imports System.Web.Security.AntiXss
Imports System.Web
Imports csCore
Imports csCore.xbSystem

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

    'UserControl は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class cleanup run even if disposing the component container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), not
            ' from the finalizer; components stays Nothing when no component was ever added, hence
            ' the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last and always, passing the same flag on so the base control frees its own
            ' resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses; Friend keeps
    ''' them visible across the assembly.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The tag list view, paired with the single ColumnHeader4 column.
    ''' </summary>
    Friend WithEvents lsvTAGS As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOPTION As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Three save-option radio buttons (1 to 3) inside GroupBox3; as radio buttons sharing one
    ''' container, at most one is checked at a time.
    ''' </summary>
    Friend WithEvents rdoSAVEOPT_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSAVEOPT_1 As System.Windows.Forms.RadioButton
    Friend WithEvents lsvPAGE As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmTAG_OPEN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdSEARCH As System.Windows.Forms.Button
    Friend WithEvents chkCOMPLETE_NO As System.Windows.Forms.CheckBox
    Friend WithEvents rdoSAVEOPT_3 As System.Windows.Forms.RadioButton
    Friend WithEvents tsmTAG_ADD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTAG_DEL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Size choices 1 to 3 work the same way inside GroupBox1.
    ''' </summary>
    Friend WithEvents rdoSIZE_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSIZE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSIZE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkDISPALL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdALLSEL As System.Windows.Forms.Button
    Friend WithEvents cmdALLCLR As System.Windows.Forms.Button
    Friend WithEvents cmdTAGREMOVE_SET As System.Windows.Forms.Button
    Friend WithEvents cmdTAGCONVERT_SET As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSearchOption As System.Windows.Forms.Button

    '----------------------------------------------------------------------------------------------------
    'Attribute
    Private c_NetID As String
    Private c_NetType As csCore.xbNetType
    Private c_NetFolderPath As String
    Private c_CurrentPath As String                             'データ用フォルダ
    Private c_CurrentCachePath As String                        'データキャッシュフォルダ
    Private c_CurrentHistoryPath As String                      'データキャッシュファイル
    Private c_CurrentTemporaryPath As String                    'データテンポラリフォルダ
    Private c_CurrentSettingPath As String                      'データ設定ファイル
    Private c_CurrentTagConvertPath As String                   'キーワードフォルダ
    Private c_CurrentTagRemovePath As String                    'オプションワードフォルダ
    Private c_BaseURL As String                                 'ドメイン
    Private c_OptionWord1 As String                             'オプションワード1
    Private c_OptionWord2 As String                             'オプションワード2
    Private c_Encoding As String                                'エンコーディング
    Private c_ReadEncoding As Encoding                          'エンコーディング
    ''' <summary>
    ''' Suspend flag, False by default until code sets it.
    ''' </summary>
    Private c_Suspend As Boolean                                'サスペンド
    Private HistoryList As List(Of String)                      'データキャッシュ一覧
    Private LoadPageList As List(Of PageInfo)                   '読み込んだページ一覧
    Private DataIdList As List(Of String)                       'コンテンツID一覧
    Private TagsList As List(Of LinkInfo)                       'タグ一覧
    Private DownloadFileList As List(Of LinkInfo)               'ファイル一覧
    ''' <summary>
    ''' BmpList, CurrentBmp and TempBmp all hold BitmapInfo items, so entries can move between them
    ''' without conversion.
    ''' </summary>
    Private BmpList As List(Of BitmapInfo)
    Private CurrentBmp As List(Of BitmapInfo)                   '表示用（ファイル名:String,Bmp:Bitmap,検索キーワード）
    ''' <summary>
    ''' An integer count kept next to the SelectedItem list.
    ''' </summary>
    Private SelectedItemCount As Integer
    Private SelectedItem As List(Of String)                     '選択されたデータID一覧
    ''' <summary>
    ''' Both cache flags start True, so saving and loading the cache are on unless code turns them
    ''' off.
    ''' </summary>
    Private isSaveCache As Boolean = True
    Private isLoadCache As Boolean = True
    ''' <summary>
    ''' A non-generic Hashtable stores keys and values as Object, so reads need a cast back to the
    ''' stored type.
    ''' </summary>
    Private hasBmpRect As Hashtable
    Private TempBmp As List(Of BitmapInfo)

    ''' <summary>
    ''' The parameterless constructor lets the Windows Forms designer create the control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
