' Reads a Shift-JIS text file of links and options, expands it into a list of import jobs and runs
' each job in order through ImportHTTPImportInfo. Lines starting with http become jobs, option
' lines change the settings applied to later jobs, and a loop block expands one URL template over
' a numeric range. Parsing finishes before any import starts, so a parse error stops the run
' before anything is imported. In Notify mode, progress and errors appear as tray balloons. In
' window mode, only the final completion box is shown.
Option Explicit On

Imports csCore.Api.win32
Imports csCore.UIModule
Imports csCore.Constants
Imports csCore.Lib.ImageLib
Imports csCore.Lib.WebDriver
Imports csCore.Total.Backup
Partial Public Class XB
    Inherits csCore.Forms.csXBForm


#Region "LinkImport"

    ''' <summary>
    ''' Path is the raw argument, not the bare file path: its first two characters are dropped
    ''' before use. Each failed precondition ends the sub early. In Notify mode it first shows a
    ''' balloon; in window mode it gives no message.
    ''' </summary>
    Private Sub ImportHTTPResponseFile(ByVal Path As String)
        'システムを確認
        If csCore.NetModules.IsInternetConnected = False Then
            ' When offline, nothing is read or imported. The only visible effect is the balloon in
            ' Notify mode.
            Select Case WindowMode
                Case csCore.xbWindowMode.Window, csCore.xbWindowMode.Window
                    'Window or Backgroud
                Case csCore.xbWindowMode.Notify
                    'IconTray
                    NotifyIcon1.BalloonTipTitle = "エラー通知"
                    NotifyIcon1.BalloonTipText = "インターネットに接続されていません"
                    NotifyIcon1.ShowBalloonTip(500)
            End Select

            Exit Sub
        Else


        End If

        'ファイルを確認
        Path = Mid(Path, 3)
        ' The existence test runs on the path left after Mid(Path, 3) has removed the first two
        ' characters. For example, a 12-character argument leaves a 10-character path.
        If System.IO.File.Exists(Path) = False Then
            'ファイルがない
            Select Case WindowMode
                Case csCore.xbWindowMode.Window, csCore.xbWindowMode.Window
                    'Window or Backgroud
                Case csCore.xbWindowMode.Notify
                    'IconTray
                    NotifyIcon1.BalloonTipTitle = "エラー通知"
                    NotifyIcon1.BalloonTipText = "HTTPレスポンスファイルが存在しません"
                    NotifyIcon1.ShowBalloonTip(500)
            End Select

            Exit Sub
        End If

        'TXTファイルを読み込む
        Dim sr As New System.IO.StreamReader(Path, System.Text.Encoding.GetEncoding("shift-jis"))
        ' The whole file has just been read as Shift-JIS and the reader closed, so the text below
        ' is a plain string with no open file handle.
        Dim strs As String
        strs = sr.ReadToEnd
        sr.Close()
        ' An empty file is reported as invalid rather than silently producing zero jobs.
        If Len(strs) = 0 Then
            Select Case WindowMode
                Case csCore.xbWindowMode.Window, csCore.xbWindowMode.Window
                    'Window or Backgroud
                Case csCore.xbWindowMode.Notify
                    'IconTray
                    NotifyIcon1.BalloonTipTitle = "エラー通知"
                    NotifyIcon1.BalloonTipText = "HTTPレスポンスファイルが不正です"
                    NotifyIcon1.ShowBalloonTip(500)
            End Select

            Exit Sub
        Else

        End If
        ' The start notice appears only in Notify mode and comes before any parsing, so it is
        ' shown even if parsing later fails.
        Select Case WindowMode
            Case csCore.xbWindowMode.Window, csCore.xbWindowMode.Window
                'Window or Backgroud
            Case csCore.xbWindowMode.Notify
                'IconTray
                NotifyIcon1.BalloonTipTitle = "開始通知"
                NotifyIcon1.BalloonTipText = "HTTPレスポンスファイルによるインポートを開始しました"
                NotifyIcon1.ShowBalloonTip(500)
        End Select

        '解析開始
        strs = Replace(strs, vbTab, " ")
        ' Tabs become spaces, so tab-separated options still match the space-terminated patterns
        ' below. Only CRLF separates lines, so a file that uses bare LF is parsed as a single
        ' line. The appended CRLF adds one empty final line, which matches no pattern.
        strs += vbCrLf
        Dim lns() As String = Split(strs, vbCrLf)

        'DefaultPar
        Dim BaseCatalog As String = ""
        ' The Base values are the fixed starting settings. They are copied into the Def settings
        ' on the first line and on every line containing -def, which resets any options changed
        ' since.
        Dim BaseCheck As csCore.HTTPImportCheckType = csCore.HTTPImportCheckType.Full
        Dim BaseMessage As csCore.HTTPImportMessageShowType
        ' The class-level silent flag chooses the default message mode. Individual jobs can still
        ' override it with -s, -sf or --s.
        If Me.__silent = True Then
            BaseMessage = csCore.HTTPImportMessageShowType.Silent
        Else
            BaseMessage = csCore.HTTPImportMessageShowType.Show
        End If
        Dim BaseResult As Boolean = False
        Dim BaseTargetLink As Boolean = False
        Dim BaseHisAdd As Boolean = True
        Dim BaseHisCheck As Boolean = True
        Dim BaseIsFilter As Boolean = False
        Dim BaseFilter As New List(Of csCore.HTTPImportFilterInfo)   'applyMode
        Dim BaseIsFilterName As Boolean = False
        Dim BaseFilterName As New List(Of csCore.HTTPImportFilterInfo)   'NameapplyMode
        Dim BaseEncoding As String = ""
        Dim BaseExtension As New List(Of String)
        ' The default extension list holds one entry, the whole semicolon-joined string. -ax adds
        ' further entries alongside it rather than splitting it.
        BaseExtension.Add("jpg;jpe;jpeg;png;gif;bmp;")
        Dim BaseTagADownload As Boolean = True
        Dim BaseTagImgDownload As Boolean = True


        ' Jobs are only collected here. Nothing is imported until every line has parsed without an
        ' exception.
        Dim InfoList As New List(Of csCore.HTTPImportInfo)


        ' Any exception while parsing lands in the Catch below and cancels the whole import,
        ' including lines that had already produced jobs.
        Try
            Dim listc As Integer
            For listc = 0 To UBound(lns)
                ' The trailing space lets a switch at the very end of a line match its
                ' space-terminated pattern. It also guarantees that InStr finds a space when
                ' cutting a URL.
                Dim lv As String = Trim(lns(listc)) + " "
                Dim th As String

                ' These locals have no initializer, so in VB.NET they keep their values from one
                ' pass of the For loop to the next. That is how a setting given on one line
                ' carries over to every following link line.
                Dim DefCatalog As String
                Dim DefCheck As csCore.HTTPImportCheckType
                Dim DefMessage As csCore.HTTPImportMessageShowType
                Dim DefResult As Boolean
                Dim DefTargetLink As Boolean
                Dim DefHisAdd As Boolean
                Dim DefHisCheck As Boolean
                Dim DefIsFilter As Boolean
                Dim DefFilter As List(Of csCore.HTTPImportFilterInfo)   'applyMode
                Dim DefIsFilterName As Boolean
                Dim DefFilterName As List(Of csCore.HTTPImportFilterInfo)   'NameapplyMode
                Dim DefEncoding As String
                Dim DefExtension As List(Of String)
                Dim DefTagADownload As Boolean
                Dim DefTagImgDownload As Boolean

                'メモリ
                Dim memCatalog As String
                ' The mem snapshot also persists across passes. It stays empty (Nothing) until a
                ' -mem line fills it.
                Dim memMessage As csCore.HTTPImportMessageShowType
                Dim memCheck As csCore.HTTPImportCheckType
                Dim memResult As Boolean
                Dim memTargetLink As Boolean
                Dim memHisAdd As Boolean
                Dim memHisCheck As Boolean
                Dim memIsFilter As Boolean
                Dim memFilter As List(Of csCore.HTTPImportFilterInfo)   'applyMode
                Dim memIsFilterName As Boolean
                Dim memFilterName As List(Of csCore.HTTPImportFilterInfo)   'NameapplyMode
                Dim memEncoding As String
                Dim memExtension As List(Of String)
                Dim memTagADownload As Boolean
                Dim memTagImgDownload As Boolean

                ' The reset runs before the comment test, so even a # line that contains -def
                ' resets the settings.
                If listc = 0 OrElse InStr(lv, "-def") > 0 Then
                    'DefaultPar
                    DefCatalog = BaseCatalog
                    DefCheck = BaseCheck
                    DefMessage = BaseMessage
                    DefResult = BaseResult
                    DefTargetLink = BaseTargetLink
                    DefHisAdd = BaseHisAdd
                    DefHisCheck = BaseHisCheck
                    DefIsFilter = False
                    DefFilter = New List(Of csCore.HTTPImportFilterInfo)
                    DefIsFilterName = False
                    DefFilterName = New List(Of csCore.HTTPImportFilterInfo)
                    DefEncoding = ""
                    DefExtension = New List(Of String)
                    DefExtension.AddRange(BaseExtension.ToArray)
                    DefTagADownload = BaseTagADownload
                    DefTagImgDownload = BaseTagImgDownload
                End If
                ' Only a # in the first column after trimming marks a comment. A # elsewhere
                ' leaves the line to be parsed as options.
                If Mid(lv, 1, 1) = "#" Then
                    'コメント行
                    Continue For
                End If

                ' The check is case-sensitive and looks only at the first four characters. Any
                ' line starting with http becomes a job.
                If Mid(lv, 1, 4) = "http" Then
                    ' The URL is the text up to the first space, and the rest of the line is
                    ' ignored. For example, a URL followed by " -s" becomes a job with the current
                    ' settings, and -s is not applied.
                    th = Mid(lv, 1, InStr(lv, " ") - 1)

                    'リンクが見つかった
                    Dim Info As New csCore.HTTPImportInfo
                    Info.URL = th
                    Info.CatalogName = DefCatalog
                    Info.Check = DefCheck
                    Info.MessageShow = DefMessage
                    Info.Result = DefResult
                    Info.TargetIsLinkOnly = DefTargetLink
                    Info.HistoryAdd = DefHisAdd
                    Info.HistoryCheck = DefHisCheck
                    Info.isFilter = DefIsFilter
                    ' Each job gets its own copies of the filter, name-filter and extension lists,
                    ' so later -fa, -ax and similar lines do not change jobs already collected.
                    Info.Filter = New List(Of csCore.HTTPImportFilterInfo)(DefFilter)
                    Info.isNameFilter = DefIsFilterName
                    Info.NameFilter = New List(Of csCore.HTTPImportFilterInfo)(DefFilterName)
                    Info.Encoding = DefEncoding
                    Info.Extension = New List(Of String)(DefExtension)
                    Info.TagADownload = DefTagADownload
                    Info.TagImgDownload = DefTagImgDownload
                    InfoList.Add(Info)
                ElseIf Mid(lv, 1, 4) = "loop" Then
                    ' A loop line opens a block that ends at the next line whose trimmed text is
                    ' exactly "}". Nested blocks are not supported, because the first closing
                    ' brace ends the block.
                    Dim loopfrom As Integer = listc
                    Dim loopto As Integer = -1
                    Dim lc As Integer
                    Dim lo As Integer
                    ' The search starts on the line after the loop line and stops at the first
                    ' match.
                    For lc = listc + 1 To UBound(lns)
                        If Trim(lns(lc)) = "}" Then
                            loopto = lc
                            Exit For
                        End If
                    Next
                    ' loopfrom is always the current index, so in practice only a missing closing
                    ' brace skips expansion.
                    If loopfrom <> -1 AndAlso loopto <> -1 Then
                        'ループの解析
                        Dim loopsti As String = Replace(lv, " ", "")       'loop/num:from,to{
                        loopsti = Replace(loopsti, "loop", "")  '/num:from,to{
                        Dim nums As String = Mid(loopsti, 2)            'num:from,to{
                        nums = Mid(nums, 1, InStrRev(nums, ":") - 1) 'num
                        Dim fromto As String = Mid(loopsti, InStr(loopsti, ":") + 1)  'from,to{
                        fromto = Mid(fromto, 1, Len(fromto) - 1) 'from,to
                        Dim ls, le As Integer
                        ' A start or end value that is not numeric becomes -1. For example, a
                        ' non-numeric end leaves -1, so no numbers are generated when the start is
                        ' 0 or higher.
                        If IsNumeric(nums) = True Then
                            ls = Val(nums)
                        Else
                            ls = -1
                        End If
                        If IsNumeric(fromto) = True Then
                            le = Val(fromto)
                        Else
                            le = -1
                        End If
                        ' Only the lines strictly between the loop line and the closing brace are
                        ' expanded. Option lines inside the block are ignored, not applied.
                        For lo = loopfrom + 1 To loopto - 1
                            ' Block lines are not trimmed. Only lines that begin with http in the
                            ' very first column produce URLs, so indented ones are skipped.
                            loopsti = lns(lo) + " "
                            'ループ内の解析
                            If Mid(loopsti, 1, 4) = "http" Then
                                Dim sti As Integer
                                Dim numi As String
                                ' The range is inclusive. A start of 1 and an end of 3 emit three
                                ' jobs per template line, in line-then-number order. A start
                                ' greater than the end emits none.
                                For sti = ls To le
                                    ' Every @num in the line is replaced by the current number
                                    ' before the URL is cut at the first space.
                                    numi = Replace(loopsti, "@num", sti)
                                    numi = Mid(numi, 1, InStr(numi, " ") - 1)
                                    numi = Trim(numi)

                                    'リンクが見つかった
                                    Dim Info As New csCore.HTTPImportInfo
                                    Info.URL = numi
                                    Info.CatalogName = DefCatalog
                                    Info.Check = DefCheck
                                    Info.MessageShow = DefMessage
                                    Info.Result = DefResult
                                    Info.TargetIsLinkOnly = DefTargetLink
                                    Info.HistoryAdd = DefHisAdd
                                    Info.HistoryCheck = DefHisCheck
                                    Info.isFilter = DefIsFilter
                                    Info.Filter = New List(Of csCore.HTTPImportFilterInfo)(DefFilter)
                                    Info.isNameFilter = DefIsFilterName
                                    Info.NameFilter = New List(Of csCore.HTTPImportFilterInfo)(DefFilterName)
                                    Info.Encoding = DefEncoding
                                    Info.Extension = New List(Of String)(DefExtension)
                                    Info.TagADownload = DefTagADownload
                                    Info.TagImgDownload = DefTagImgDownload
                                    InfoList.Add(Info)
                                Next
                            End If
                        Next
                    End If
                    ' Moving the index to the closing brace makes the For step resume after the
                    ' block. Without a closing brace, the index is unchanged and the following
                    ' lines are parsed as ordinary lines.
                    If loopto <> -1 Then
                        listc = loopto
                    End If
                Else


                    ' Every other line is scanned for switches with InStr anywhere in the line.
                    ' Several switches on one line all apply, in the order of the checks below,
                    ' and a later check can override an earlier one.
                    If InStr(lv, "-mem ") > 0 Then
                        'メモリに登録
                        memCatalog = DefCatalog
                        memMessage = DefMessage
                        memCheck = DefCheck
                        memResult = DefResult
                        memTargetLink = DefTargetLink
                        memHisAdd = DefHisAdd
                        memHisCheck = DefHisCheck
                        memIsFilter = DefIsFilter
                        memFilter = New List(Of csCore.HTTPImportFilterInfo)   'applyMode
                        ' The snapshot copies the lists instead of sharing them, so later -fa or
                        ' -ax lines do not change what -re restores.
                        memFilter.AddRange(DefFilter.ToArray)
                        memIsFilterName = DefIsFilterName
                        memFilterName = New List(Of csCore.HTTPImportFilterInfo)   'NameapplyMode
                        memFilterName.AddRange(DefFilterName.ToArray)
                        memEncoding = DefEncoding
                        memExtension = New List(Of String)
                        memExtension.AddRange(DefExtension.ToArray)
                        memTagADownload = DefTagADownload
                        memTagImgDownload = DefTagImgDownload
                    End If
                    ' -re before any -mem finds the snapshot lists still Nothing. ToArray then
                    ' throws, and the Catch cancels the whole import.
                    If InStr(lv, "-re ") > 0 Then
                        'メモリから戻す
                        DefCatalog = memCatalog
                        DefCheck = memCheck
                        DefMessage = memMessage
                        DefResult = memResult
                        DefTargetLink = memTargetLink
                        DefHisAdd = memHisAdd
                        DefHisCheck = memHisCheck
                        DefIsFilter = memIsFilter
                        DefFilter = New List(Of csCore.HTTPImportFilterInfo)
                        DefFilter.AddRange(memFilter.ToArray)   'applyMode
                        DefIsFilterName = memIsFilterName
                        DefFilterName = New List(Of csCore.HTTPImportFilterInfo)
                        DefFilterName.AddRange(memFilterName.ToArray)	'NameapplyMode
                        DefEncoding = memEncoding
                        DefExtension = New List(Of String)
                        DefExtension.AddRange(memExtension.ToArray)
                        DefTagADownload = memTagADownload
                        DefTagImgDownload = memTagImgDownload
                    End If

                    If InStr(lv, "-catalog ") > 0 Then
                        '一時的にカタログを変更する
                        th = Trim(Replace(lv, "-catalog ", ""))
                        DefCatalog = th

                    End If
                    ' A --catalog line also contains "-catalog ", so the block above first sets
                    ' the catalog to the leftover "-". This check runs afterwards and clears it.
                    If InStr(lv, "--catalog ") > 0 Then
                        'カタログをなしにする
                        DefCatalog = ""
                    End If

                    If InStr(lv, "-check ") > 0 Then
                        th = Trim(Replace(lv, "-check ", ""))

                        ' The value is matched case-insensitively. Unknown words fall back to
                        ' Full, as does the leftover "-" from a --check line.
                        Select Case LCase(th)
                            Case "none"
                                DefCheck = csCore.HTTPImportCheckType.None
                            Case "header"
                                DefCheck = csCore.HTTPImportCheckType.Header
                            Case "item"
                                DefCheck = csCore.HTTPImportCheckType.Item
                            Case "full"
                                DefCheck = csCore.HTTPImportCheckType.Full
                            Case Else
                                DefCheck = csCore.HTTPImportCheckType.Full
                        End Select
                    End If
                    If InStr(lv, "--check ") > 0 Then
                        DefCheck = csCore.HTTPImportCheckType.Full
                    End If

                    ' A line holding both -sf and -s ends up Silent, because the -s check runs
                    ' later.
                    If InStr(lv, "-sf ") > 0 Then
                        DefMessage = csCore.HTTPImportMessageShowType.SilentFull
                    End If
                    If InStr(lv, "-s ") > 0 Then
                        DefMessage = csCore.HTTPImportMessageShowType.Silent
                    End If
                    ' A --s line also matches "-s " and first sets Silent. This check then
                    ' restores Show.
                    If InStr(lv, "--s ") > 0 Then
                        DefMessage = csCore.HTTPImportMessageShowType.Show
                    End If

                    If InStr(lv, "-lo ") > 0 Then    'Target Is Link Only
                        DefTargetLink = True
                    End If
                    ' This pattern has no trailing space, unlike the others, so any occurrence of
                    ' --lo, even inside a longer word, turns link-only off.
                    If InStr(lv, "--lo") > 0 Then
                        DefTargetLink = False
                    End If


                    If InStr(lv, "-ha ") > 0 Then
                        DefHisAdd = True
                    End If
                    If InStr(lv, "--ha ") > 0 Then
                        DefHisAdd = False
                    End If

                    If InStr(lv, "-hc ") > 0 Then
                        DefHisCheck = True
                    End If
                    If InStr(lv, "--hc ") > 0 Then
                        DefHisCheck = False
                    End If

                    If InStr(lv, "-enc ") > 0 Then
                        ' The encoding name is stored as text, and an empty value means none was
                        ' given. The name itself is not checked here.
                        th = Trim(Replace(lv, "-enc ", ""))
                        DefEncoding = th
                    End If
                    If InStr(lv, "--enc ") > 0 Then
                        DefEncoding = ""
                    End If

                    If InStr(lv, "-fc ") > 0 Then
                        ' -fc clears the URL filter list and resets the flag to the Base value,
                        ' which is False.
                        DefIsFilter = BaseIsFilter
                        DefFilter = New List(Of csCore.HTTPImportFilterInfo)
                    End If
                    If InStr(lv, "-fa ") > 0 Then
                        ' Each -fa or -fd line appends one entry, so filters build up in file
                        ' order until -fc or -def clears them.
                        DefIsFilter = True
                        th = Trim(Replace(lv, "-fa ", ""))
                        'タイプの設定 方法/区切り
                        Dim FA As New csCore.HTTPImportFilterInfo
                        FA.FilterValue = th
                        FA.FilterType = csCore.HTTPImportFilterTypeInfo.Add
                        DefFilter.Add(FA)
                    End If

                    If InStr(lv, "-fd ") > 0 Then
                        DefIsFilter = True
                        th = Trim(Replace(lv, "-fd ", ""))
                        'タイプの設定 方法/区切り
                        Dim FA As New csCore.HTTPImportFilterInfo
                        FA.FilterValue = th
                        FA.FilterType = csCore.HTTPImportFilterTypeInfo.Delete
                        DefFilter.Add(FA)
                    End If

                    If InStr(lv, "-nfc ") > 0 Then
                        DefIsFilterName = BaseIsFilterName
                        DefFilterName = New List(Of csCore.HTTPImportFilterInfo)
                    End If
                    If InStr(lv, "-nfa ") > 0 Then
                        DefIsFilterName = True
                        th = Trim(Replace(lv, "-nfa ", ""))
                        'タイプの設定 方法/区切り
                        Dim FA As New csCore.HTTPImportFilterInfo
                        FA.FilterValue = th
                        FA.FilterType = csCore.HTTPImportFilterTypeInfo.Add
                        DefFilterName.Add(FA)
                    End If

                    If InStr(lv, "-nfr ") > 0 Then
                        DefIsFilterName = True
                        th = Trim(Replace(lv, "-nfr ", ""))
                        'タイプの設定 方法/区切り
                        Dim FA As New csCore.HTTPImportFilterInfo
                        ' The -nfr value is split at its first space into the search value and the
                        ' replacement. Worked example: "-nfr abc xyz" gives abc and xyz. A value
                        ' with no space gives Mid a negative length, which throws, and the import
                        ' is cancelled.
                        FA.FilterValue = Mid(th, 1, InStr(th, " ") - 1)
                        FA.FilterOptionValue = Mid(th, InStr(th, " ") + 1)
                        FA.FilterType = csCore.HTTPImportFilterTypeInfo.Replace
                        DefFilterName.Add(FA)
                    End If
                    If InStr(lv, "-nfd ") > 0 Then
                        DefIsFilterName = True
                        th = Trim(Replace(lv, "-nfd ", ""))
                        'タイプの設定 方法/区切り
                        Dim FA As New csCore.HTTPImportFilterInfo
                        FA.FilterValue = th
                        FA.FilterType = csCore.HTTPImportFilterTypeInfo.Delete
                        DefFilterName.Add(FA)
                    End If

                    If InStr(lv, "-ax ") > 0 Then
                        th = Trim(Replace(lv, "-ax ", ""))
                        ' Duplicate extensions are ignored. The comparison is exact and
                        ' case-sensitive.
                        If DefExtension.Contains(th) = False Then
                            DefExtension.Add(th)
                        End If
                    End If
                    If InStr(lv, "--ax ") > 0 Then
                        th = Trim(Replace(lv, "--ax ", ""))
                        ' Remove does nothing when the extension is absent.
                        DefExtension.Remove(th)
                    End If

                    ' The ta: and tag: spellings are aliases for the same two settings. The
                    ' double-dash forms appear after their single-dash forms, so they win on a
                    ' line that matches both.
                    If InStr(lv, "-ta:a ") > 0 Then     'DefTagADownload
                        DefTagADownload = True
                    End If
                    If InStr(lv, "--ta:a ") > 0 Then     'DefTagADownload
                        DefTagADownload = False
                    End If
                    If InStr(lv, "-tag:a ") > 0 Then     'DefTagADownload
                        DefTagADownload = True
                    End If
                    If InStr(lv, "--tag:a ") > 0 Then     'DefTagADownload
                        DefTagADownload = False
                    End If


                    If InStr(lv, "-ta:img ") > 0 Then     'DefTagIMGDownload
                        DefTagImgDownload = True
                    End If
                    If InStr(lv, "--ta:img ") > 0 Then     'DefTagIMGDownload
                        DefTagImgDownload = False
                    End If
                    If InStr(lv, "-tag:img ") > 0 Then     'DefTagIMGDownload
                        DefTagImgDownload = True
                    End If
                    If InStr(lv, "--tag:img ") > 0 Then     'DefTagIMGDownload
                        DefTagImgDownload = False
                    End If

                End If

            Next


        Catch ex As Exception
            ' A parse exception ends the sub before any job has run. In window mode, no message is
            ' shown.
            Select Case WindowMode
                Case csCore.xbWindowMode.Window, csCore.xbWindowMode.Window
                    'Window or Backgroud
                Case csCore.xbWindowMode.Notify
                    'IconTray
                    NotifyIcon1.BalloonTipTitle = "エラー通知"
                    NotifyIcon1.BalloonTipText = "HTTPレスポンスファイルのインポート時にエラーが発生しました"
                    NotifyIcon1.ShowBalloonTip(500)
            End Select

            Exit Sub
        End Try
        Dim n As Integer = 0
        ' A file with no link lines ends here without a completion message.
        If InfoList.Count = 0 Then
            Exit Sub
        Else

        End If

        ' The form is disabled while the jobs run one after another, so the user cannot start
        ' another action in between.
        Me.Enabled = False
        Dim i As Integer
        For i = 0 To InfoList.Count - 1
            ' n is a 1-based counter used only for the "n / total" progress text.
            n += 1
            Dim Info As csCore.HTTPImportInfo = InfoList.Item(i)

            ' Progress balloons appear only in Notify mode and depend on each job's own message
            ' setting. Silent shows the counter and the URL, SilentFull shows only the counter,
            ' and Show shows nothing here.
            Select Case WindowMode
                Case csCore.xbWindowMode.Window, csCore.xbWindowMode.Window
                    'Window or Backgroud
                Case csCore.xbWindowMode.Notify
                    'IconTray
                    Select Case Info.MessageShow
                        Case csCore.HTTPImportMessageShowType.Silent
                            NotifyIcon1.BalloonTipTitle = "開始通知"
                            NotifyIcon1.BalloonTipText = "インポートを開始します( " & n & " / " & InfoList.Count & " )" + vbCrLf + Info.URL
                            NotifyIcon1.ShowBalloonTip(500)
                        Case csCore.HTTPImportMessageShowType.SilentFull
                            NotifyIcon1.BalloonTipTitle = "開始通知"
                            NotifyIcon1.BalloonTipText = "インポートを開始します( " & n & " / " & InfoList.Count & " )"
                            NotifyIcon1.ShowBalloonTip(500)
                    End Select

            End Select

            ' Each job is imported synchronously in list order, with all of its settings taken
            ' from the copies made during parsing.
            ImportHTTPImportInfo(Info)
        Next
        Me.Enabled = True
        ' The completion notice comes after every job has been handed to ImportHTTPImportInfo. In
        ' window mode it is a modal box followed by reactivating the form.
        Select Case WindowMode
            Case csCore.xbWindowMode.Window, csCore.xbWindowMode.Window
                'Window or Backgroud
                MsgBox("完了しました")
                Me.Activate()
            Case csCore.xbWindowMode.Notify
                'IconTray
                NotifyIcon1.BalloonTipTitle = "完了通知"
                NotifyIcon1.BalloonTipText = "HTTPレスポンスファイルによるインポートが完了しました"
                NotifyIcon1.ShowBalloonTip(500)
        End Select
    End Sub

#End Region
End Class
