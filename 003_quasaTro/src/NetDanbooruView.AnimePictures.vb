' Loads one result page of a tag search from BaseURL into the viewer. The page HTML is downloaded
' to a temporary file, decoded, flattened to a single line and cached in LoadPageList by page
' number, then scanned for post entries whose thumbnails become BitmapInfo items. BmpList keeps
' every item gathered since the last page-0 search, DataIdList holds their post ids so repeats are
' reused rather than duplicated, and CurrentBmp holds only the items of the page being shown. Each
' bitmap not yet loaded is taken from the local cache or fetched over HTTP, while a SplashForm
' reports progress and the control stays disabled. Calling with PageNo 0 starts a new search and
' discards earlier state, so later page numbers rely on a prior page-0 call.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports System.Text
Imports csCore

Partial Public Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

#Region "メンバー変数"

#End Region

#Region "ページを取得"

    ''' <summary>
    ''' ページを取得
    ''' </summary>
    Private Function GetResponse2(Optional ByVal SearchWord As String = "", Optional ByVal PageNo As Integer = 0) As Boolean
        'ページを取得

        Dim SplForm As SplashForm = Nothing
        Try
            '初期化
            TagsList = New List(Of LinkInfo)
            ' TagsList and CurrentBmp are reset for every page, while the lists below persist
            ' across the page numbers of one search.
            CurrentBmp = New List(Of BitmapInfo)

            ' Page 0 starts a new search, so the page cache, seen post ids, gathered bitmaps and
            ' selection all begin empty, and a cached page is never reused on this path.
            If PageNo = 0 Then
                '新しいページ
                LoadPageList = New List(Of PageInfo)
                DataIdList = New List(Of String)

                If IsNothing(BmpList) = False Then
                    '既読の画像リストを破棄する
                    For Each BmpBuff As BitmapInfo In BmpList
                        ' The previous search's images are closed before their list is replaced,
                        ' releasing the bitmaps each entry holds.
                        ImageClose(BmpBuff.SourceBmp)
                        ImageClose(BmpBuff.ThumbBmp)
                    Next
                End If
                BmpList = New List(Of BitmapInfo)

                '選択位置を初期化
                SelectedItemCount = 0
                SelectedItem = New List(Of String)
            End If

            Cursor.Current = Cursors.WaitCursor
            ' The control stays disabled while loading; every exit path below sets Enabled back to
            ' True.
            Me.Enabled = False

            SplForm = New SplashForm
            SplForm.prgValue = 0
            SplForm.prgMaximum = 0
            SplForm.Text = "読込中・・・"
            SplForm.Msg = "ページを読込中・・・"
            SplForm.Show(Me)

            ' There is one temporary file per NetID, and each download overwrites it.
            Dim TempHTML As String = NetFolderPath & "/" & NetID & "/" & "temp.html"
            Dim SearchURL As String
            ' Both branches build the same form of URL; page 0 yields
            ' ".../view_posts/0?search_tag=...", and the search word is URL-encoded so spaces and
            ' symbols survive in the query.
            If PageNo = 0 Then
                SearchURL = BaseURL & "/pictures/view_posts/0?search_tag=" & System.Web.HttpUtility.UrlEncode(SearchWord) & "&lang=jp"
            Else
                SearchURL = BaseURL & "/pictures/view_posts/" & PageNo & "?search_tag=" & System.Web.HttpUtility.UrlEncode(SearchWord) & "&lang=jp"
            End If

            If PageNo <> 0 Then
                If lsvPAGE.SelectedItems.Count <> 0 Then
                    '選択をクリアする
                    lsvPAGE.SelectedItems(0).Selected = False
                End If

                ' PageNo is converted to a string key here, matching the Name values "0" to "999"
                ' given to the page items.
                If lsvPAGE.Items.ContainsKey(PageNo) = True Then
                    '対象項目を選択
                    lsvPAGE.Items(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If
            End If

            'キャッシュ取得しているページがあればそれを利用する
            Dim NotExists As Boolean = True
            Dim PageBuff As String = ""
            ' The cache is keyed only by page number; because page 0 clears it, its entries always
            ' belong to the current search word.
            If LoadPageList.Count <> 0 Then
                For Each LoadPageBuff As PageInfo In LoadPageList
                    If LoadPageBuff.PageNo = PageNo Then
                        NotExists = False
                        PageBuff = LoadPageBuff.Page
                        Exit For
                    End If
                Next
            End If
            If NotExists = True Then
                Dim OK As Boolean = False
                ' The download repeats until it succeeds. Answering OK to the prompt retries
                ' without limit, and any other answer cleans up and returns False.
                Do
                    Try
                        '指定されたページを取得
                        Dim sWebClient As New WebClient()
                        sWebClient.DownloadFile(SearchURL, TempHTML)
                        sWebClient.Dispose()

                        '検索履歴に追加
                        AddSearchWord(SearchWord)

                        OK = True
                    Catch ex As Exception
                        If MsgBox("一時ファイルの保存時にエラーが発生しました" & vbNewLine & _
                                "再試行しますか？", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                            Try
                                SplForm.Close()
                                SplForm.Dispose()
                                SplForm = Nothing
                                Me.Enabled = True
                            Catch ex2 As Exception
                            End Try
                            Cursor.Current = Cursors.Default
                            Return False
                        End If
                    End Try
                Loop Until OK = True


                '------------------------------
                '取得したページのエンコード取得
                '------------------------------
                SplForm.Msg = "ページを解析中・・・"
                SplForm.Refresh()

                Dim TempEncodeing As String = ""
                ' When no Encoding is configured, the file is first read with ReadEncoding to find
                ' the page's declared charset, then read again with that charset.
                If Len(Encoding) = 0 Then
                    Dim sr1 As New StreamReader(TempHTML, ReadEncoding)
                    PageBuff = sr1.ReadToEnd()
                    sr1.Close()
                    PageBuff = Replace(PageBuff, vbCrLf, "")

                    ' If no charset is declared, the text read with ReadEncoding is kept with only
                    ' CR-LF pairs removed; lone CR, LF or tab characters stay in place.
                    If InStr(PageBuff, "charset=", CompareMethod.Text) > 0 Then
                        Dim CharsetBuff As String
                        ' Worked example: with 'charset="utf-8"' the text after "charset=" starts
                        ' '"utf-8"', so the leading quote is dropped and the value is cut at the
                        ' next quote, giving "utf-8". An unquoted 'content="text/html;
                        ' charset=utf-8"' is cut at the attribute's closing quote, with the same
                        ' result.
                        CharsetBuff = Mid(PageBuff, InStr(PageBuff, "charset=", CompareMethod.Text) + 8)
                        If Mid(CharsetBuff, 1, 1) = """" Then
                            CharsetBuff = Mid(CharsetBuff, 2)
                        End If
                        CharsetBuff = Mid(CharsetBuff, 1, InStr(CharsetBuff, """", CompareMethod.Text) - 1)
                        TempEncodeing = LCase(CharsetBuff)

                        '再度読み込み
                        Dim sr As New StreamReader(TempHTML, System.Text.Encoding.GetEncoding(TempEncodeing))
                        PageBuff = sr.ReadToEnd()
                        sr.Close()
                        ' Line breaks and tabs are removed so the markers searched for below can
                        ' match text that was split across lines.
                        PageBuff = Replace(PageBuff, vbCrLf, "")
                        PageBuff = Replace(PageBuff, vbCr, "")
                        PageBuff = Replace(PageBuff, vbLf, "")
                        PageBuff = Replace(PageBuff, vbTab, "")

                    End If
                Else
                    TempEncodeing = Encoding
                    Dim sr2 As New StreamReader(TempHTML, System.Text.Encoding.GetEncoding(TempEncodeing))
                    PageBuff = sr2.ReadToEnd()
                    sr2.Close()
                    PageBuff = Replace(PageBuff, vbCrLf, "")
                    PageBuff = Replace(PageBuff, vbCr, "")
                    PageBuff = Replace(PageBuff, vbLf, "")
                    PageBuff = Replace(PageBuff, vbTab, "")
                End If

                'ページをキャッシュに保存
                Dim LoadPageBuff As PageInfo
                ' PageInfo is filled here without New, so it is used as a value type. Only newly
                ' downloaded pages are added, so each page number appears once per search.
                With LoadPageBuff
                    .PageNo = PageNo
                    .Page = PageBuff
                End With
                LoadPageList.Add(LoadPageBuff)
            End If


            '------------------------------
            'タグ情報を解析
            '------------------------------
            SplForm.Msg = "タグ情報を解析中・・・"
            SplForm.Refresh()


            'タグリストを作成
            lsvTAGS.Items.Clear()
            If TagsList.Count <> 0 Then
                For i As Integer = 0 To TagsList.Count - 1
                    lsvTAGS.Items.Add(TagsList(i).Value)
                Next
            End If

            'ページリストを作成
            If PageNo = 0 Then
                '最初から
                Dim items As New List(Of ListViewItem)
                ' Page 0 fills the page list with 1000 entries, 0 to 999, each named by its number
                ' so it can be found by key later. Building them first lets AddRange insert them
                ' all in one call.
                For i As Integer = 0 To 999
                    Dim pageItem As New ListViewItem(CStr(i))
                    pageItem.Name = CStr(i)
                    items.Add(pageItem)
                Next i
                lsvPAGE.Items.Clear()
                lsvPAGE.Items.AddRange(items.ToArray())
            Else
                If lsvPAGE.SelectedItems.Count <> 0 Then
                    '選択をクリアする
                    lsvPAGE.SelectedItems(0).Selected = False
                End If

                If lsvPAGE.Items.ContainsKey(PageNo) = True Then
                    '対象項目を選択
                    lsvPAGE.Items(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If
            End If

            '------------------------------
            '取得したページを解析
            '------------------------------
            SplForm.Msg = "画像情報を解析中・・・"
            SplForm.Refresh()

            '画像のURLを全て取得
            Dim StartBuff As String = "<span class=""img_block2"" "
            ' The scan walks forward through the flattened page. Each pass starts at an
            ' "img_block2" span, reads the post id between "/pictures/view_post/" and the next
            ' "?", then the title attribute, then the thumbnail src.
            If InStr(PageBuff, StartBuff, CompareMethod.Text) > 0 Then
                Dim TempBuff As String
                Dim TempUrl As String
                Dim TempText As String
                TempBuff = Mid(PageBuff, InStr(PageBuff, StartBuff, CompareMethod.Binary))
                Do While InStr(TempBuff, StartBuff, CompareMethod.Binary) > 0
                    StartBuff = "<a href=""/pictures/view_post/"
                    ' TempBuff only ever moves forward. StartBuff is reset to the span marker at
                    ' the end of each pass, so the loop condition looks for the next entry.
                    TempBuff = Mid(TempBuff, InStr(TempBuff, StartBuff, CompareMethod.Binary) + Len(StartBuff))
                    TempUrl = Mid(TempBuff, 1, InStr(TempBuff, "?", CompareMethod.Binary) - 1)
                    StartBuff = "title="""
                    TempText = Mid(TempBuff, InStr(TempBuff, StartBuff, CompareMethod.Binary) + Len(StartBuff))
                    TempText = Mid(TempText, 1, InStr(TempText, """", CompareMethod.Binary) - 1)
                    TempText = System.Web.HttpUtility.HtmlDecode(TempText)

                    StartBuff = "src="""
                    If InStr(TempBuff, StartBuff, CompareMethod.Binary) > 0 Then
                        ' The src is accepted only when it comes before the first "img_block_text"
                        ' after the anchor. If src is missing or comes after that marker, the id
                        ' is cleared and the entry is skipped. For example, src at 40 and the
                        ' marker at 120 is accepted, but src at 150 is rejected.
                        If InStr(TempBuff, "img_block_text", CompareMethod.Binary) > 0 Then
                            If InStr(TempBuff, "img_block_text", CompareMethod.Binary) > _
                               InStr(TempBuff, StartBuff, CompareMethod.Binary) Then
                                TempBuff = Mid(TempBuff, InStr(TempBuff, StartBuff, CompareMethod.Binary) + Len(StartBuff))
                            Else
                                TempUrl = ""
                            End If
                        Else
                            TempUrl = ""
                        End If
                    Else
                        TempUrl = ""
                    End If
                    If Len(TempUrl) <> 0 Then
                        ' An id already seen since the last page-0 search is not added again; its
                        ' existing BitmapInfo goes into CurrentBmp so its loaded bitmap is reused.
                        If DataIdList.Contains(TempUrl) = False Then
                            '新規の場合
                            Dim imgInfo As New BitmapInfo
                            Dim fileInfo As New csFileInfo
                            imgInfo.Text = TempUrl
                            ' Ids found in HistoryList are marked Complete as already viewed.
                            If HistoryList.Contains(TempUrl) = True Then
                                '閲覧済み
                                imgInfo.StatusFlg = StatusFlgInfo.Complete
                            Else
                                '未読
                                imgInfo.StatusFlg = StatusFlgInfo.None
                            End If
                            imgInfo.Checked = False
                            imgInfo.Type = "file"
                            ' The src value, trimmed and cut at its closing quote, becomes the URL
                            ' fetched below, while Key keeps the whole decoded title.
                            fileInfo.FileName = Trim(Mid(TempBuff, 1, InStr(TempBuff, """") - 1))
                            fileInfo.Key = TempText

                            '2014.05.07 add
                            fileInfo.Tag = New List(Of TagInfo)
                            If Len(TempText) <> 0 Then
                                ' The first two space-separated words of the title are dropped and
                                ' the rest is split on commas into tags; for example, "a b c,d"
                                ' gives the tags "c" and "d". With no space, InStr returns 0 and
                                ' Mid starts at 1, so that step leaves the text unchanged. Empty
                                ' pieces, such as the one in "c,,d", are skipped.
                                TempText = Mid(TempText, InStr(TempText, " ", CompareMethod.Binary) + 1)
                                TempText = Mid(TempText, InStr(TempText, " ", CompareMethod.Binary) + 1)
                                If Len(TempText) <> 0 Then
                                    Dim tagsBuff As New TagInfo
                                    Dim aryBuff() As String = Split(TempText, ",")
                                    If aryBuff.Count <> 0 Then
                                        For i As Integer = 0 To aryBuff.Count - 1
                                            If Len(aryBuff(i)) <> 0 Then
                                                tagsBuff = New TagInfo
                                                tagsBuff.TagName = aryBuff(i)
                                                fileInfo.Tag.Add(tagsBuff)
                                            End If
                                        Next
                                    End If
                                End If
                            End If


                            imgInfo.FileInfo = fileInfo

                            ' Each new item goes into both BmpList, which covers the whole search,
                            ' and CurrentBmp, which covers this page.
                            BmpList.Add(imgInfo)
                            CurrentBmp.Add(imgInfo)

                            DataIdList.Add(TempUrl)
                        Else
                            '既存の場合
                            For Each bmpInfo As BitmapInfo In BmpList
                                If bmpInfo.Text = TempUrl Then
                                    CurrentBmp.Add(bmpInfo)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                    StartBuff = "<span class=""img_block2"" "
                Loop
            End If

            SplForm.prgValue = 0
            ' The progress bar advances one step per item on this page.
            SplForm.prgMaximum = CurrentBmp.Count


            '------------------------------
            'イメージを取得
            '------------------------------
            SplForm.Msg = "画像情報を解析中・・・"
            SplForm.Refresh()


            SetScrollBar(0, xbFindType.None)
            If CurrentBmp.Count <> 0 Then
                For i As Integer = 0 To CurrentBmp.Count - 1
                    Dim isCache As Boolean
                    ' Items whose SourceBmp is already set count as cached, so they are neither
                    ' fetched nor saved again.
                    If IsNothing(CurrentBmp(i).SourceBmp) = True Then
                        isCache = False
                        If isLoadCache = True Then
                            ' LoadCache and SaveCache take the index into CurrentBmp, not into
                            ' BmpList.
                            isCache = LoadCache(i)
                        End If
                        If isCache = False Then
                            Try
                                '画像情報取得
                                Dim imgReq As WebRequest = WebRequest.Create(CurrentBmp(i).FileInfo.FileName)
                                Dim imgRes As WebResponse = imgReq.GetResponse()
                                Try
                                    Dim st As Stream = imgRes.GetResponseStream()

                                    ' Closing the response in Finally releases the connection even
                                    ' when decoding the image throws; the surrounding Catch then
                                    ' marks the item as Error instead of aborting the page.
                                    CurrentBmp(i).SourceBmp = ImageModules.LoadImageFromStream(st, False, False)
                                Finally
                                    imgRes.Close()
                                End Try

                            Catch ex As Exception
                                '取得に失敗した場合
                                CurrentBmp(i).StatusFlg = StatusFlgInfo.Error
                            End Try
                        End If
                        ' SaveCache runs for every item not marked Error, whether its bitmap came
                        ' from LoadCache or from the network.
                        If CurrentBmp(i).StatusFlg <> StatusFlgInfo.Error Then
                            If isSaveCache = True Then
                                SaveCache(i)
                            End If
                        End If
                    Else
                        isCache = True
                    End If

                    If isCache = False Then
                        ' The board is repainted after each network fetch so images appear as they
                        ' arrive.
                        pnlVIEWBOARD.Refresh()
                    End If

                    SplForm.PerformStep()
                    SplForm.Refresh()
                Next
            End If

            SplForm.Activate()
            SplForm.Close()
            SplForm.Dispose()
            SplForm = Nothing
            Me.Enabled = True

            Cursor.Current = Cursors.Default
            ' Focus returns to the containing form once the splash is gone.
            Me.FindForm.Activate()
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message)

            ' The cleanup sits in its own Try because SplForm is still Nothing when the failure
            ' happens before the splash is created.
            Try
                SplForm.Close()
                SplForm.Dispose()
                SplForm = Nothing
                Me.Enabled = True
                Cursor.Current = Cursors.Default
            Catch ex2 As Exception
            End Try

            Exit Try
        End Try

    End Function

#End Region

End Class
