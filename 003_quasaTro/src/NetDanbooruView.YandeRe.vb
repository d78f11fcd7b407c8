' Runs a tag search against the site at BaseURL, caches each result page's HTML in LoadPageList,
' and fills the tag list, page list and image list from that HTML. A PageNo of 0 starts a new
' search and clears all shared state; any other PageNo adds to the state of the current search.
' Posts are taken from the page's "Post.register({" script blocks into BitmapInfo objects held in
' BmpList, while CurrentBmp holds only the posts of the page being shown. DataIdList keeps post
' ids unique across pages, so the same post keeps one BitmapInfo. Preview images are then loaded
' from cache or the web, and a splash form shows progress.
Imports System.Net
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Web.Script.Serialization
Imports System.IO
Imports System.Text

Partial Public Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

#Region "Page解析"
    ''' <summary>
    ''' Returns True once the page is parsed and its previews are handled, and False when the user
    ''' declines to retry the download. After any other exception it shows the message and falls
    ''' through to End Function, which also returns False.
    ''' </summary>
    Private Function GetResponse3(Optional ByVal SearchWord As String = "", Optional ByVal PageNo As Integer = 0) As Boolean
        ' Declared outside the Try so that the Catch block at the end can close it.
        Dim lpSpWnd As csCore.SplashForm = Nothing

        Try
            '### 初期化 
            TagsList = New List(Of LinkInfo)
            ' These two lists are rebuilt on every call because they describe only the page now
            ' being shown.
            CurrentBmp = New List(Of csCore.BitmapInfo)

            ' A new search drops the cached pages and ids and resets the selection. The old
            ' bitmaps are closed before BmpList is replaced so that their images are released.
            If PageNo = 0 Then
                LoadPageList = New List(Of PageInfo)
                DataIdList = New List(Of String)

                If IsNothing(BmpList) = False Then
                    For Each b In BmpList
                        '### 後処理
                        With b
                            csCore.ImageModules.ImageClose(.SourceBmp)
                            csCore.ImageModules.ImageClose(.ThumbBmp)
                        End With
                    Next
                End If

                BmpList = New List(Of csCore.BitmapInfo)
                SelectedItemCount = 0
                SelectedItem = New List(Of String)

            End If
            ' The control stays disabled for the whole load. Each exit path, whether success,
            ' cancel or error, re-enables it and restores the cursor.
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            Dim lpPage As PageInfo
            Dim innerHTML As String

            Dim IsPageAdd As Boolean
            Dim isDownloaded As Boolean

            lpSpWnd = New csCore.SplashForm

            lpSpWnd.prgValue = 0
            lpSpWnd.prgMaximum = 0
            lpSpWnd.Text = "読込中・・・"
            lpSpWnd.Msg = "ページを読込中・・・"

            lpSpWnd.Show(Me)

            Dim lpWeb3 As System.Net.WebClient
            Dim ts3 As String
            Dim ts4 As String

            Dim stSearchURL As String = ""

            Dim encodingName As String
            Dim sr As StreamReader
            Dim lpBmpInfo As csCore.BitmapInfo

            Dim lpFname As String

            '### キャッシュファイル
            lpFname = NetFolderPath & "/" & NetID & "/" & "temp" & ".html"

            ' Only SearchWord is URL-encoded; the option words are added raw after spaces. For
            ' example, SearchWord "a b" with PageNo 3 gives "/post/?tags=a+b " & OptionWord1 & " "
            ' & OptionWord2 & "&page=3".
            If PageNo = 0 Then
                stSearchURL = BaseURL & "/post/?tags=" & System.Web.HttpUtility.UrlEncode(SearchWord) & " " & OptionWord1 & " " & OptionWord2
            Else
                stSearchURL = BaseURL & "/post/?tags=" & System.Web.HttpUtility.UrlEncode(SearchWord) & " " & OptionWord1 & " " & OptionWord2 & "&page=" & PageNo & ""
            End If

            ' Page items are keyed by the page number as a string (see the list built further
            ' down), so the integer key is matched through conversion.
            If PageNo <> 0 Then
                If lsvPAGE.SelectedItems.Count <> 0 Then
                    lsvPAGE.SelectedItems(0).Selected = False
                End If
                If lsvPAGE.Items.ContainsKey(PageNo) = True Then
                    lsvPAGE.Items(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If
            End If

            ' Page 0 is stored as page 1, and LoadPageList was just cleared, so PageNo 0 always
            ' downloads. A later request for page 1 reuses that stored page.
            IsPageAdd = True

            'すでに同一のページを取得しているか？
            If LoadPageList.Count <> 0 Then
                For Each lpPage In LoadPageList
                    If lpPage.PageNo = PageNo Then
                        IsPageAdd = False
                        innerHTML = lpPage.Page
                        Exit For
                    End If
                Next
            End If

            If IsPageAdd Then

                isDownloaded = False
                ' Keeps retrying until the download succeeds. Cancel on the dialog cleans up the
                ' splash, cursor and Enabled state, then returns False. AddSearchWord runs after
                ' each successful download, including page changes.
                Do

                    Try
                        'URL指定したファイルを読み込み
                        lpWeb3 = New System.Net.WebClient()

                        lpWeb3.DownloadFile(stSearchURL, lpFname)

                        lpWeb3.Dispose()

                        '履歴に追加
                        Call AddSearchWord(SearchWord)

                        isDownloaded = True

                    Catch ex As Exception
                        ' エラーが発生した時の処理

                        If MsgBox("一時ファイルの保存時にエラーが発生しました" & vbCrLf & _
                                                  "再試行しますか？", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then

                            '後処理

                            Try
                                lpSpWnd.Close()
                                lpSpWnd.Dispose()
                                lpSpWnd = Nothing

                                Me.Enabled = True
                            Catch ex2 As Exception

                            End Try

                            Me.Cursor = Cursors.Default
                            Return False

                        End If

                    End Try

                Loop While Not isDownloaded

                'ローカルに保存された一時ファイルを読込

                '処理中メッセージ変更
                lpSpWnd.Msg = "ページを解析中・・・"

                '再描画
                lpSpWnd.Refresh()

                '一旦変換を行わずデータを取得し、
                'エンコードの設定がされているかチェック

                encodingName = ""

                ' With no Encoding set, the file is first read with ReadEncoding. The first
                ' "charset=" value, without its opening quote and up to the next double quote, is
                ' lowercased and used to read the file again. For example, content="text/html;
                ' charset=UTF-8" gives "utf-8". If no charset is found, only CRLF pairs are
                ' removed from the first read.
                If Len(Me.Encoding) = 0 Then

                    sr = New StreamReader(lpFname, Me.ReadEncoding)
                    innerHTML = sr.ReadToEnd()
                    sr.Close()

                    innerHTML = Replace(innerHTML, vbCrLf, "")
                    If InStr(innerHTML, "charset=", CompareMethod.Text) > 0 Then
                        ts3 = Mid(innerHTML, InStr(innerHTML, "charset=", CompareMethod.Text) + 8)
                        If Mid(ts3, 1, 1) = """" Then
                            ts3 = Mid(ts3, 2)
                        End If
                        ts3 = Mid(ts3, 1, InStr(ts3, """", CompareMethod.Text) - 1)
                        encodingName = LCase(ts3)

                        '改めてエンコード
                        sr = New StreamReader(lpFname, System.Text.Encoding.GetEncoding(encodingName))
                        innerHTML = sr.ReadToEnd()
                        sr.Close()

                        '対象外文字の除外
                        innerHTML = Replace(innerHTML, vbCrLf, "")
                        innerHTML = Replace(innerHTML, vbCr, "")
                        innerHTML = Replace(innerHTML, vbLf, "")
                        innerHTML = Replace(innerHTML, vbTab, "")

                    End If

                Else

                    encodingName = Me.Encoding

                    sr = New StreamReader(lpFname, System.Text.Encoding.GetEncoding(encodingName))
                    innerHTML = sr.ReadToEnd()
                    sr.Close()

                    innerHTML = Replace(innerHTML, vbCrLf, "")
                    innerHTML = Replace(innerHTML, vbCr, "")
                    innerHTML = Replace(innerHTML, vbLf, "")
                    innerHTML = Replace(innerHTML, vbTab, "")

                End If

                ' Only freshly downloaded pages are stored, so revisiting a page uses its cached
                ' HTML.
                lpPage = New PageInfo
                If PageNo = 0 Then
                    lpPage.PageNo = 1
                Else
                    lpPage.PageNo = PageNo
                End If
                lpPage.Page = innerHTML
                LoadPageList.Add(lpPage)

            End If

            lpSpWnd.Msg = "タグ情報を解析中・・・"
            lpSpWnd.Refresh()

            ' Tag links are read from the sidebar list. The +9 skips `<a href="` so that each URL
            ' begins at "/post?". Each link's text up to "</a>" becomes its Value.
            ts3 = "<ul id=""tag-sidebar"">"

            If InStr(innerHTML, ts3, CompareMethod.Text) > 0 Then

                ts4 = Mid(innerHTML, InStr(innerHTML, ts3, CompareMethod.Binary) + Len(ts3))

                ts3 = "<a href=""/post?"
                While InStr(ts4, ts3, CompareMethod.Binary) > 0

                    ' Parsing stops once the next "</ul>" comes before the next link. If there is
                    ' no "</ul>", InStr gives 0, so no tag is collected at all.
                    If InStr(ts4, "</ul>", CompareMethod.Binary) < InStr(ts4, ts3, CompareMethod.Binary) Then
                        Exit While
                    End If

                    Dim tagLink As LinkInfo
                    tagLink = New LinkInfo
                    tagLink.URL = Mid(ts4, InStr(ts4, ts3, CompareMethod.Binary) + 9)
                    tagLink.URL = Mid(tagLink.URL, 1, InStr(tagLink.URL, """", CompareMethod.Binary) - 1)

                    ts4 = Mid(ts4, InStr(ts4, tagLink.URL, CompareMethod.Binary) + Len(tagLink.URL) + 2)
                    ts4 = Mid(ts4, InStr(ts4, ">", CompareMethod.Binary) + 1)

                    tagLink.Value = Mid(ts4, 1, InStr(ts4, "</a>", CompareMethod.Binary) - 1)

                    TagsList.Add(tagLink)

                End While


            End If

            ' Only the tag text is shown. Its URL stays in TagsList at the same index.
            lsvTAGS.Items.Clear()

            If TagsList.Count <> 0 Then

                Dim tti As Integer

                For tti = 0 To TagsList.Count - 1

                    lsvTAGS.Items.Add(TagsList(tti).Value)

                Next

            End If

            Dim Pi As Integer

            ' A new search always offers pages 1 to 999, whatever the real number of results. Each
            ' item's Name is its number, so the lookups by key above can find it.
            If PageNo = 0 Then
                Dim lpItems As List(Of ListViewItem)
                lpItems = New List(Of ListViewItem)

                Pi = 1
                Do
                    lpItems.Add(New ListViewItem(CStr(Pi)) With {.Name = CStr(Pi)})
                    Pi = Pi + 1
                Loop While Pi <= 999

                lsvPAGE.Items.Clear()
                lsvPAGE.Items.AddRange(lpItems.ToArray)

            Else

                If lsvPAGE.SelectedItems.Count <> 0 Then
                    lsvPAGE.SelectedItems(0).Selected = False
                End If
                If lsvPAGE.Items.ContainsKey(PageNo) = True Then
                    lsvPAGE.Items(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If

            End If

            lpSpWnd.Msg = "画像情報を解析中・・・"
            lpSpWnd.Refresh()

            Dim dId As String
            Dim dOL As String
            ' ts3 serves both as the block marker and as each field marker, and it is reset at the
            ' end of the loop so that the loop condition finds the next block. For example,
            ' {"id":123,"tags":"a b",..."file_url":"...","preview_url":"..." gives id "123" and
            ' the tags a and b.
            ts3 = "Post.register({"

            If InStr(innerHTML, ts3, CompareMethod.Text) > 0 Then
                ts4 = innerHTML

                Do While InStr(ts4, ts3, CompareMethod.Binary) > 0
                    ts4 = Mid(ts4, InStr(ts4, ts3, CompareMethod.Binary) + Len(ts3))

                    ts3 = """id"":"
                    ts4 = Mid(ts4, InStr(ts4, ts3, CompareMethod.Binary) + Len(ts3))
                    dId = Mid(ts4, 1, InStr(ts4, ",", CompareMethod.Binary) - 1)

                    ts3 = """tags"":"""
                    dOL = Mid(ts4, InStr(ts4, ts3, CompareMethod.Binary) + Len(ts3))
                    dOL = Mid(dOL, 1, InStr(dOL, """", CompareMethod.Binary) - 1)
                    dOL = System.Web.HttpUtility.HtmlDecode(dOL)

                    ts3 = """file_url"":"""

                    ' With no "file_url" after the id, the id is blanked and the post is skipped.
                    If InStr(ts4, ts3, CompareMethod.Binary) > 0 Then
                        ts4 = Mid(ts4, InStr(ts4, ts3, CompareMethod.Binary) + Len(ts3))
                    Else
                        dId = ""
                    End If

                    If Len(dId) <> 0 Then

                        ' An id already seen on an earlier page of this search reuses its existing
                        ' BitmapInfo instead of making a new one.
                        If DataIdList.Contains(dId) = False Then
                            lpBmpInfo = New csCore.BitmapInfo
                            Dim lpFileInfo As csCore.csFileInfo
                            lpFileInfo = New csCore.csFileInfo

                            With lpBmpInfo
                                .Text = dId

                                ' Ids found in HistoryList start out marked as Complete.
                                If HistoryList.Contains(dId) Then
                                    .StatusFlg = csCore.StatusFlgInfo.Complete
                                Else
                                    .StatusFlg = csCore.StatusFlgInfo.None
                                End If

                                .Checked = False
                                .Type = "file"

                                'urlキータグ取得
                                lpFileInfo.Key = Replace(Trim(Mid(ts4, 1, InStr(ts4, """") - 1)), "\", "")

                                '画像URL取得
                                ts3 = """preview_url"":"""
                                ts4 = Mid(ts4, InStr(ts4, ts3, CompareMethod.Binary) + Len(ts3))
                                lpFileInfo.FileName = Replace(Trim(Mid(ts4, 1, InStr(ts4, """") - 1)), "\", "")

                                lpFileInfo.Tag = New List(Of csCore.TagInfo)

                                If Len(dOL) <> 0 Then

                                    If Len(dOL) <> 0 Then

                                        Dim lpTags() As String

                                        ' Tags are split on single spaces, and the empty pieces
                                        ' left by repeated spaces are dropped.
                                        lpTags = Split(dOL, " ")
                                        If lpTags.Count <> 0 Then

                                            Dim tsi As Integer

                                            For tsi = 0 To lpTags.Count - 1

                                                If Len(lpTags(tsi)) <> 0 Then

                                                    Dim lpTagInfo As csCore.TagInfo
                                                    lpTagInfo = New csCore.TagInfo

                                                    lpTagInfo.TagName = lpTags(tsi)

                                                    lpFileInfo.Tag.Add(lpTagInfo)

                                                End If

                                            Next

                                        End If

                                    End If

                                End If

                                .FileInfo = lpFileInfo

                            End With

                            BmpList.Add(lpBmpInfo)

                            CurrentBmp.Add(lpBmpInfo)
                            DataIdList.Add(dId)

                        Else
                            '重複

                            Dim lpBmp As csCore.BitmapInfo
                            For Each lpBmp In BmpList
                                If lpBmp.Text = dId Then
                                    CurrentBmp.Add(lpBmp)
                                    Exit For
                                End If
                            Next


                        End If

                    End If

                    ts3 = "Post.register({"

                Loop

            End If

            ' The progress maximum is the number of posts on this page, and it advances one step
            ' per post.
            lpSpWnd.prgValue = 0
            lpSpWnd.prgMaximum = CurrentBmp.Count

            lpSpWnd.Msg = "画像情報を解析中・・・"
            lpSpWnd.Refresh()

            Call SetScrollBar(0, CType(0, csCore.xbFindType))

            Dim fcFlg As Boolean

            If CurrentBmp.Count <> 0 Then
                For i As Integer = 0 To CurrentBmp.Count - 1

                    ' Only posts without a SourceBmp are fetched. Posts loaded on an earlier page
                    ' count as done and trigger no repaint.
                    If IsNothing(CurrentBmp(i).SourceBmp) Then
                        fcFlg = False

                        ' The cache is tried first when isLoadCache is set. A True result from
                        ' LoadCache means the image came from the cache.
                        If isLoadCache = True Then
                            'キャッシュを読込み
                            fcFlg = LoadCache(i)

                        End If

                        If fcFlg = False Then


                            Try

                                Dim req As WebRequest
                                Dim res As WebResponse
                                Dim st As Stream

                                ' The response is closed in Finally even if decoding fails. Any
                                ' failure marks the post with -1 and moves on, so one bad image
                                ' does not stop the loop.
                                req = WebRequest.Create(CurrentBmp(i).FileInfo.FileName)
                                res = req.GetResponse()
                                Try
                                    st = res.GetResponseStream()

                                    CurrentBmp(i).SourceBmp = csCore.ImageModules.LoadImageFromStream(st, False, False)
                                Finally
                                    res.Close()
                                End Try

                            Catch ex As Exception
                                CurrentBmp(i).StatusFlg = -1

                            End Try

                        End If

                        ' SaveCache runs for every post that has not failed, including posts just
                        ' read from the cache.
                        If CurrentBmp(i).StatusFlg <> -1 Then

                            If isSaveCache = True Then
                                'キャッシュにデータを保存
                                Call SaveCache(i)

                            End If

                        End If

                    Else
                        fcFlg = True

                    End If

                    '画面再描画
                    If fcFlg = False Then
                        pnlVIEWBOARD.Refresh()
                    End If

                    lpSpWnd.PerformStep()
                    lpSpWnd.Refresh()

                Next
            End If

            ' The splash is closed and the host form activated so that focus returns to the
            ' viewer.
            lpSpWnd.Activate()
            lpSpWnd.Close()
            lpSpWnd.Dispose()
            lpSpWnd = Nothing

            Me.Enabled = True
            Me.Cursor = Cursors.Default

            Me.FindForm.Activate()

            Return True

        Catch ex As Exception
            ' Cleanup is wrapped in its own Try so that a splash that was never created or is
            ' already closed does not stop the control from being re-enabled.
            MessageBox.Show(ex.Message)

            Try
                lpSpWnd.Close()
                lpSpWnd.Dispose()
                lpSpWnd = Nothing

                Me.Enabled = True
                Me.Cursor = Cursors.Default
            Catch ex2 As Exception

            End Try

        End Try

    End Function
#End Region

End Class
