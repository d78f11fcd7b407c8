Option Strict On
''' <summary>
''' Settings and result of one HTTP import. As a structure it is copied when passed ByVal, so
''' Result set on a copy does not reach the caller's instance. Filter, NameFilter and Extension
''' are Nothing until assigned, even when isFilter or isNameFilter is True.
''' </summary>
Public Structure HTTPImportInfo
    ''' <summary>
    ''' ダウンロード対象URL
    ''' </summary>
    Dim URL As String
    ''' <summary>
    ''' 登録アルバム
    ''' </summary>
    Dim CatalogName As String
    ''' <summary>
    ''' インポート終了後、チェック実施タイプ
    ''' </summary>
    Dim Check As HTTPImportCheckType
    ''' <summary>
    ''' エラーメッセージ出力タイプ
    ''' </summary>
    Dim MessageShow As HTTPImportMessageShowType
    ''' <summary>
    ''' 戻り値
    ''' </summary>
    Dim Result As Boolean
    ''' <summary>
    ''' 対象ファイルは、リンクのみ
    ''' </summary>
    Dim TargetIsLinkOnly As Boolean
    ''' <summary>
    ''' ヒストリに登録を行う
    ''' </summary>
    Dim HistoryAdd As Boolean
    ''' <summary>
    ''' ヒストリにないファイルのみ取得を行う
    ''' </summary>
    Dim HistoryCheck As Boolean
    ''' <summary>
    ''' フィルタ実行フラグ
    ''' </summary>
    Dim isFilter As Boolean
    ''' <summary>
    ''' フィルタ
    ''' </summary>
    Dim Filter As List(Of HTTPImportFilterInfo)
    ''' <summary>
    ''' ファイル名フィルタ実行フラグ
    ''' </summary>
    Dim isNameFilter As Boolean
    ''' <summary>
    ''' ファイル名フィルタ
    ''' </summary>
    Dim NameFilter As List(Of HTTPImportFilterInfo)
    ''' <summary>
    ''' 言語コード
    ''' </summary>
    Dim Encoding As String
    ''' <summary>
    ''' 対象拡張子
    ''' </summary>
    Dim Extension As List(Of String)
    ''' <summary>
    ''' タグ付きファイル取得
    ''' </summary>
    Dim TagADownload As Boolean
    ''' <summary>
    ''' 画像ファイル取得
    ''' </summary>
    Dim TagImgDownload As Boolean
End Structure

''' <summary>
''' HTTPインポートメッセージ出力タイプ
''' </summary>
Public Enum HTTPImportMessageShowType
    ''' <summary>
    ''' None is 0, the value of an unset MessageShow.
    ''' </summary>
    None = 0
    ''' <summary>
    ''' メッセージを表示する
    ''' </summary>
    Show = 1
    ''' <summary>
    ''' 処理中メッセージのみ(成否に関わらず、PostBoxの内容クリア)
    ''' </summary>
    Silent = 2
    ''' <summary>
    ''' すべてのメッセージを表示しない
    ''' </summary>
    SilentFull = 3
End Enum
