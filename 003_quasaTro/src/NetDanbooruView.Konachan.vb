' Runs a post search for this view. It downloads one result page, or reuses a page already loaded,
' and parses the HTML by string search. The tag sidebar fills lsvTAGS. Each Post.register JSON
' fragment becomes a BitmapInfo whose preview image comes from the disk cache or the network.
' BmpList, CurrentBmp, DataIdList and LoadPageList are shared state: PageNo 0 starts a new search
' and resets them, and later page numbers add to them. The mouse handlers read CurrentBmp to
' select images and to build per-image tag menus, and the cache helpers keep all files inside
' CurrentCachePath.
Imports csCore
Imports csCore.Forms
Imports System.Web
Imports System.Text

''' <summary>
''' あにぱそページの検索結果を表示するコントロール
''' </summary>
''' <remarks></remarks>
Partial Public Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

    'Seachの最初の検索時ののDataIDを保存。以降同じIDははずす

    '全ての画像情報リスト
    '実際に表示している画像情報リスト

    'キャッシュをDiskに保存するか

    ''' <summary>
    ''' あにぱそのサーチを行う
    ''' </summary>
    ''' <param name="SearchWord">検索キーワード</param>
    ''' <param name="PageNo">読込みを行うページ番号（０の場合は１ページ目）</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetResponse4(Optional ByVal SearchWord As String = "", Optional ByVal PageNo As Integer = 0) As Boolean
        Dim objSplash As SplashForm
        Try 'Tryは処理の一番外側で行う。Catchで解放をすることでMemory不足を防ぐ

            '■探索結果情報のバッファの初期化
            Me.TagsList = New List(Of LinkInfo)
            ' CurrentBmp holds only the images of the page being shown, so it is rebuilt on every
            ' call. BmpList and DataIdList hold the whole search, so they are reset only when
            ' PageNo is 0.
            Me.CurrentBmp = New List(Of BitmapInfo)
            If (PageNo = 0) Then
                Me.LoadPageList = New List(Of PageInfo)
                Me.DataIdList = New List(Of String)

                ' The old search's source and thumbnail images are closed before BmpList is
                ' replaced, so they are not left open.
                If (Not IsNothing(BmpList)) Then
                    'イメージ情報の開放
                    For Each bmpBuf In BmpList
                        ImageModules.ImageClose(bmpBuf.SourceBmp)
                        ImageModules.ImageClose(bmpBuf.ThumbBmp)
                    Next
                End If
                Me.BmpList = New List(Of BitmapInfo)

                Me.SelectedItemCount = 0
                Me.SelectedItem = New List(Of String)
            End If

            '■フォームは操作不能・待機カーソル・スプラッシュ表示の初期化
            Me.Cursor = Cursors.WaitCursor
            ' The control stays disabled and shows a wait cursor until the end of the method or
            ' one of its error paths, and each of those paths re-enables it.
            Me.Enabled = False
            objSplash = New SplashForm
            objSplash.prgValue = 0
            objSplash.prgMaximum = 0
            objSplash.Text = "読込中・・・"
            objSplash.Msg = "ページを読込中・・・"
            objSplash.Show(Me)

            '一時ファイルパス
            Dim TempPath As String = NetFolderPath & "/" & NetID & "/" & "temp.html"

            '■HTML取得対象ページURLの作成
            Dim URL As String
            ' The search word is URL-encoded, but both option words are appended as they are,
            ' joined by spaces. PageNo 0 leaves out the page parameter, so the site returns its
            ' first page.
            If (PageNo = 0) Then
                URL = BaseURL _
                & "/post/?tags=" & HttpUtility.UrlEncode(SearchWord) & " " & OptionWord1 & " " & OptionWord2
            Else
                URL = BaseURL _
                & "/post/?tags=" & HttpUtility.UrlEncode(SearchWord) & " " & OptionWord1 & " " & OptionWord2 _
                & "&page=" & PageNo & ""
            End If

            ' Highlights the requested page number in lsvPAGE; items are keyed by their number as
            ' a string (see the list built further down).
            If PageNo <> 0 Then
                If lsvPAGE.SelectedItems.Count <> 0 Then
                    lsvPAGE.SelectedItems(0).Selected = False
                End If
                If lsvPAGE.Items.ContainsKey(PageNo) = True Then
                    lsvPAGE.Items(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If
            End If

            'PageNoに合致するページが読込済みの場合
            'HTMLファイルをロードせずにバッファからPage情報を取得
            Dim isFirstLoad As Boolean = True
            Dim Page As String
            ' Page numbers are stored as they were requested, except that PageNo 0 is stored as 1
            ' (see below), so asking for page 1 later reuses the first page without downloading it
            ' again.
            If LoadPageList.Count <> 0 Then
                For Each pageBuf In LoadPageList
                    If pageBuf.PageNo = PageNo Then
                        isFirstLoad = False
                        Page = pageBuf.Page
                        Exit For
                    End If
                Next
            End If

            Dim KeyWord As String
            Dim Buf As String
            Dim EncodeName As String
            If isFirstLoad = True Then
                '■URLからファイルダウンロード
                Dim tReturn As Boolean = False
                ' Repeats the download until it succeeds or the user cancels. Cancel closes the
                ' splash, restores the UI and returns False. The search word is added to the
                ' history only after a successful download.
                Do
                    Try
                        Using web As New Net.WebClient
                            web.DownloadFile(URL, TempPath)
                        End Using
                        AddSearchWord(SearchWord)
                        tReturn = True
                    Catch ex As Exception
                        If MsgBox("一時ファイルの保存時にエラーが発生しました" & ControlChars.CrLf & "再試行しますか？", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                            Try
                                objSplash.Close()
                                objSplash.Dispose()
                                objSplash = Nothing
                                Me.Enabled = True
                            Catch ex2 As Exception
                            End Try
                            Me.Cursor = Cursors.Default
                            Return False
                        End If
                    End Try
                Loop Until tReturn = True
                '■HTMLソースの解析
                objSplash.Msg = "ページを解析中・・・"
                objSplash.Refresh()

                EncodeName = ""
                ' When no fixed Encoding is set, the file is read once with ReadEncoding only to
                ' find the charset, then read again with that charset. If no charset is found, the
                ' first read, with only CrLf removed, is kept.
                If Len(Encoding) = 0 Then
                    'HTML文字コード特定
                    'まず通常で開く
                    Dim SR As New IO.StreamReader(TempPath, ReadEncoding)
                    Page = SR.ReadToEnd
                    SR.Close()
                    Page = Replace(Page, vbCrLf, "")
                    'CharSetタグまでの位置を取得
                    If InStr(Page, "charset=", CompareMethod.Text) > 0 Then
                        Buf = Mid(Page, InStr(Page, "charset=", CompareMethod.Text) + Len("charset="))
                        If Mid(Buf, 1, 1) = """" Then
                            Buf = Mid(Buf, 2)
                        End If
                        ' For example, charset="utf-8" loses its opening quote and is cut at the
                        ' next quote, giving utf-8. An unquoted charset=UTF-8" /> also gives
                        ' UTF-8, because the cut is still at the first quote.
                        Buf = Mid(Buf, 1, InStr(Buf, """", CompareMethod.Text) - 1)
                        EncodeName = LCase(Buf)
                        '再度開く
                        SR = New IO.StreamReader(TempPath, System.Text.Encoding.GetEncoding(EncodeName))
                        Page = SR.ReadToEnd
                        SR.Close()
                        Page = Replace(Page, vbCrLf, "")
                        Page = Replace(Page, vbCr, "")
                        Page = Replace(Page, vbLf, "")
                        Page = Replace(Page, vbTab, "")
                    End If
                Else
                    EncodeName = Encoding
                    Using SR As New IO.StreamReader(TempPath, System.Text.Encoding.GetEncoding(EncodeName))
                        Page = SR.ReadToEnd
                    End Using
                    Page = Replace(Page, vbCr, "")
                    Page = Replace(Page, vbLf, "")
                    Page = Replace(Page, vbTab, "")
                End If

                ' Caches the decoded HTML under its page number so that later requests for the
                ' same page skip the download and decoding.
                Dim PageInfo As PageInfo
                PageInfo = New PageInfo
                If PageNo = 0 Then
                    PageInfo.PageNo = 1
                Else
                    PageInfo.PageNo = PageNo
                End If
                PageInfo.Page = Page
                LoadPageList.Add(PageInfo)
            End If
            '■TAGSの抽出
            objSplash.Msg = "タグ情報を解析中・・・"
            objSplash.Refresh()
            ' Reads the tag sidebar. Each link's text becomes a tag, and the loop ends once the
            ' closing </ul> comes before the next link or is not found at all.
            KeyWord = "<ul id=""tag-sidebar"">"
            If InStr(Page, KeyWord, CompareMethod.Text) > 0 Then
                Buf = Mid(Page, InStr(Page, KeyWord, CompareMethod.Binary) + Len(KeyWord))
                KeyWord = "<a href=""/post?"
                Do While InStr(Buf, KeyWord, CompareMethod.Binary) > 0
                    If InStr(Buf, "</ul>", CompareMethod.Binary) < InStr(Buf, KeyWord, CompareMethod.Binary) Then
                        Exit Do
                    End If
                    Dim Info As LinkInfo = New LinkInfo
                    ' The +9 skips `<a href="` so that the URL starts at /post?. It is then cut at
                    ' its closing quote, and Buf is moved past the URL, the quote and the rest of
                    ' the tag up to '>', so the link text can be read up to </a>.
                    Info.URL = Mid(Buf, InStr(Buf, KeyWord, CompareMethod.Binary) + 9)
                    Info.URL = Mid(Info.URL, 1, InStr(Info.URL, """") - 1)
                    Buf = Mid(Buf, InStr(Buf, Info.URL, CompareMethod.Binary) + Len(Info.URL) + 2)
                    Buf = Mid(Buf, InStr(Buf, ">", CompareMethod.Binary) + 1)
                    Info.Value = Mid(Buf, 1, InStr(Buf, "</a>", CompareMethod.Binary) - 1)
                    TagsList.Add(Info)
                Loop
            End If
            '■次/前の検索ページの表示
            lsvTAGS.Items.Clear()
            If TagsList.Count <> 0 Then
                For i As Integer = 0 To TagsList.Count - 1
                    lsvTAGS.Items.Add(TagsList(i).Value)
                Next
            End If
            ' A new search fills lsvPAGE with the fixed items 1 to 999. Each item's Name is its
            ' number, which is what the ContainsKey and IndexOfKey lookups on PageNo match.
            If (PageNo = 0) Then
                Dim PageInfoList As List(Of ListViewItem)
                PageInfoList = New List(Of ListViewItem)
                For i As Integer = 1 To 999
                    PageInfoList.Add(New ListViewItem(CStr(i)) With {.Name = CStr(i)})
                Next
                lsvPAGE.Items.Clear()
                lsvPAGE.Items.AddRange(PageInfoList.ToArray)
            Else
                If lsvPAGE.SelectedItems.Count <> 0 Then
                    lsvPAGE.SelectedItems(0).Selected = False
                End If

                If lsvPAGE.Items.ContainsKey(PageNo) = True Then
                    lsvPAGE.Items(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If
            End If
            '■ファイル名の抽出
            objSplash.Msg = "画像情報を解析中・・・"
            objSplash.Refresh()
            ' Each post is a Post.register({...}) fragment. The fields id, tags, file_url and
            ' preview_url are found in that order after it by plain text search.
            KeyWord = "Post.register({"
            If InStr(Page, KeyWord, CompareMethod.Text) > 0 Then
                Buf = Page
                Do While InStr(Buf, KeyWord, CompareMethod.Binary) > 0
                    Buf = Mid(Buf, InStr(Buf, KeyWord, CompareMethod.Binary) + Len(KeyWord))
                    KeyWord = """id"":"
                    Buf = Mid(Buf, InStr(Buf, KeyWord, CompareMethod.Binary) + Len(KeyWord))
                    Dim DataID As String = Mid(Buf, 1, InStr(Buf, ",", CompareMethod.Binary) - 1)
                    'Tag作成
                    KeyWord = """tags"":"""
                    Dim WriteName As String = Mid(Buf, InStr(Buf, KeyWord, CompareMethod.Binary) + Len(KeyWord))
                    WriteName = Mid(WriteName, 1, InStr(WriteName, """", CompareMethod.Binary) - 1)
                    WriteName = HttpUtility.HtmlDecode(WriteName)
                    'DataIDがあればファイル名を取得
                    KeyWord = """file_url"":"""
                    ' A post with no file_url gets an empty DataID, so it is skipped below.
                    If InStr(Buf, KeyWord, CompareMethod.Binary) > 0 Then
                        Buf = Mid(Buf, InStr(Buf, KeyWord, CompareMethod.Binary) + Len(KeyWord))
                    Else
                        DataID = ""
                    End If

                    If Len(DataID) <> 0 Then
                        ' DataIdList spans every page of the current search, so a post seen on an
                        ' earlier page is not created again. The existing BitmapInfo is added to
                        ' CurrentBmp instead, so the page still shows it along with its loaded
                        ' bitmap.
                        If DataIdList.Contains(DataID) = False Then
                            Dim BmpInfo As BitmapInfo
                            BmpInfo = New BitmapInfo
                            Dim FileInfo As csFileInfo
                            FileInfo = New csFileInfo

                            BmpInfo.Text = DataID
                            ' Posts whose DataID is in HistoryList are marked Complete at once.
                            If HistoryList.Contains(DataID) Then
                                BmpInfo.StatusFlg = StatusFlgInfo.Complete
                            Else
                                BmpInfo.StatusFlg = StatusFlgInfo.None
                            End If

                            BmpInfo.Checked = False
                            BmpInfo.Type = "file"

                            ' Backslashes are removed so that JSON-escaped slashes (\/) become
                            ' plain /. Key keeps file_url, while FileName keeps preview_url, and
                            ' FileName is what gets downloaded and what sets the cache file
                            ' extension.
                            FileInfo.Key = Replace(Trim(Mid(Buf, 1, InStr(Buf, """", CompareMethod.Binary) - 1)), "\", "")
                            'file_url

                            KeyWord = """preview_url"":"""
                            Buf = Mid(Buf, InStr(Buf, KeyWord, CompareMethod.Binary) + Len(KeyWord))
                            FileInfo.FileName = Replace(Trim(Mid(Buf, 1, InStr(Buf, """", CompareMethod.Binary) - 1)), "\", "")

                            'Tag作成
                            FileInfo.Tag = New List(Of TagInfo)
                            If Len(WriteName) <> 0 Then
                                If Len(WriteName) = 0 Then
                                Else
                                    ' The tags field is space-separated. Empty parts from repeated
                                    ' spaces are skipped, so "a  b" gives two tags.
                                    Dim LocalName() As String = Split(WriteName, " ")
                                    If LocalName.Count <> 0 Then
                                        For j As Integer = 0 To LocalName.Count - 1
                                            If Len(LocalName(j)) <> 0 Then
                                                Dim Tag As TagInfo = New TagInfo
                                                Tag.TagName = LocalName(j)
                                                FileInfo.Tag.Add(Tag)
                                            End If
                                        Next
                                    End If
                                End If
                            End If

                            BmpInfo.FileInfo = FileInfo

                            BmpList.Add(BmpInfo)
                            CurrentBmp.Add(BmpInfo)

                            DataIdList.Add(DataID)
                        Else
                            'Default Bmpに追加（スクロール処理で必要
                            For Each buf2 In BmpList
                                If buf2.Text = DataID Then
                                    CurrentBmp.Add(buf2)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                    ' The loop condition tests KeyWord, which the body changes to the field names,
                    ' so KeyWord has to be set back to the post marker before the next test.
                    KeyWord = "Post.register({"
                Loop
            End If

            objSplash.prgValue = 0
            ' The progress bar counts one step for each image on the current page, including
            ' images reused from earlier pages.
            objSplash.prgMaximum = CurrentBmp.Count

            objSplash.Msg = "画像情報を解析中・・・"
            objSplash.Refresh()

            '■スクロールバーの初期化
            SetScrollBar(0, xbFindType.None)

            If CurrentBmp.Count <> 0 Then
                For i As Integer = 0 To CurrentBmp.Count - 1
                    Dim tReturn As Boolean
                    ' Only entries without a SourceBmp are loaded, so images already loaded on an
                    ' earlier page are reused. The disk cache is tried first when isLoadCache is
                    ' set, and otherwise the preview URL is downloaded.
                    If IsNothing(CurrentBmp.Item(i).SourceBmp) = True Then
                        tReturn = False
                        If isLoadCache = True Then
                            tReturn = LoadCache(i)
                        End If
                        If tReturn = False Then
                            Try
                                Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(CurrentBmp.Item(i).FileInfo.FileName)
                                Using res As System.Net.WebResponse = req.GetResponse()
                                    Dim st As System.IO.Stream = res.GetResponseStream()
                                    CurrentBmp.Item(i).SourceBmp = ImageModules.LoadImageFromStream(st, False, False)
                                End Using
                            Catch ex As Exception
                                ' A failed download marks the entry Error and leaves its bitmap
                                ' empty. Only entries that are not Error are passed to SaveCache.
                                CurrentBmp.Item(i).StatusFlg = StatusFlgInfo.Error
                            End Try
                        End If
                        If CurrentBmp.Item(i).StatusFlg <> StatusFlgInfo.Error Then
                            If isSaveCache = True Then
                                SaveCache(i)
                            End If
                        End If
                    Else
                        tReturn = True
                    End If
                    ' tReturn stays False after a network fetch, whether it worked or not, so the
                    ' panel is repainted after each download but not after a cache hit.
                    If tReturn = False Then
                        'パネド表示
                        pnlVIEWBOARD.Refresh()
                    End If
                    objSplash.PerformStep()
                    objSplash.Refresh()
                Next
            End If
            ' Normal exit: closes the splash, re-enables the control and gives focus back to its
            ' form.
            objSplash.Activate()
            objSplash.Close()
            objSplash.Dispose()
            objSplash = Nothing
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.FindForm.Activate()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Try
                objSplash.Close()
                objSplash.Dispose()
                objSplash = Nothing
                Me.Enabled = True
                Me.Cursor = Cursors.Default
            Catch ex2 As Exception
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Writes the entry's bitmap to CurrentCachePath/&lt;history id&gt;/&lt;DataID&gt;&lt;preview
    ''' extension&gt;. An existing file is left alone, and every error is ignored, so a failed cache
    ''' write never stops a page from loading.
    ''' </summary>
    Private Sub SaveCache(ByVal Index As Integer)

        Try
            'File存在確認
            Dim DataID As String = CurrentBmp.Item(Index).Text
            Dim tHistoryID As String = GetHistoryID(DataID)
            Dim SaveFile As String = CurrentCachePath & "/" & tHistoryID & "/" & DataID & IO.Path.GetExtension(CurrentBmp.Item(Index).FileInfo.FileName)
            ' Skips the write if the built path resolves outside the cache folder, for example
            ' when a DataID contains ..\ parts.
            If IsInCacheFolder(SaveFile) = False Then
                Exit Sub
            End If
            If IO.Directory.Exists(CurrentCachePath & "/" & tHistoryID) = False Then
                IO.Directory.CreateDirectory(CurrentCachePath & "/" & tHistoryID)
            End If
            If IO.File.Exists(SaveFile) = False Then
                CurrentBmp.Item(Index).SourceBmp.Save(SaveFile)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when a cached file exists and was loaded into SourceBmp. The path is built
    ''' the same way as in SaveCache. On an exception the function falls through and returns False,
    ''' the default for Boolean.
    ''' </summary>
    Private Function LoadCache(ByVal Index As Integer) As Boolean
        Try
            'File存在確認
            Dim DataID As String = CurrentBmp.Item(Index).Text
            Dim tHistoryID As String = GetHistoryID(DataID)
            Dim SaveFile As String = CurrentCachePath & "/" & tHistoryID & "/" & DataID & IO.Path.GetExtension(CurrentBmp.Item(Index).FileInfo.FileName)
            If IsInCacheFolder(SaveFile) = False Then
                Return False
            End If
            If IO.File.Exists(SaveFile) Then
                CurrentBmp.Item(Index).SourceBmp = New Bitmap(SaveFile)
                Return True
            End If
            Return False
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' GetFullPath resolves any .. parts before the comparison. The trailing separator on the base
    ''' path means a sibling folder such as cache2 does not count as inside cache. The comparison
    ''' ignores case.
    ''' </summary>
    Private Function IsInCacheFolder(ByVal FilePath As String) As Boolean
        Dim BasePath As String = IO.Path.GetFullPath(CurrentCachePath & "/")
        Dim FullPath As String = IO.Path.GetFullPath(FilePath)
        Return FullPath.StartsWith(BasePath, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Returns the path of the post's cached HTML page, downloading it first if it is not on disk
    ''' yet. Returns an empty string when the path is outside the cache folder or the download
    ''' fails.
    ''' </summary>
    Private Function SaveCacheHTML(ByVal DataID As String) As String
        Try
            Dim CacheName As String
            'File存在確認
            Dim tHistoryID As String = GetHistoryID(DataID)
            Dim SaveFile As String = CurrentCachePath & "/" & tHistoryID & "/" & DataID & ".html"
            If IsInCacheFolder(SaveFile) = False Then
                Return ""
            End If
            If IO.Directory.Exists(CurrentCachePath & "/" & tHistoryID) = False Then
                IO.Directory.CreateDirectory(CurrentCachePath & "/" & tHistoryID)
            End If
            ' This local BaseURL hides the member of the same name. It is only set for AnimePictures,
            ' and that is the only branch that calls this function.
            Dim BaseURL As String
            Select Case NetType
                Case xbNetType.AnimePictures
                    BaseURL = "http://anime-pictures.net/pictures/view_post/" & DataID & "?lang=jp"
                Case Else

            End Select
            If IO.File.Exists(SaveFile) = False Then

                'タグ情報の取得
                Try
                    Using web As New Net.WebClient
                        web.DownloadFile(BaseURL, SaveFile)
                    End Using
                    CacheName = SaveFile
                Catch ex As Exception
                    Return ""
                End Try
            Else
                CacheName = SaveFile
            End If

            Return CacheName
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A left click on an image flips its Checked state through FileSelect. The hit test uses the
    ''' rectangles in hasBmpRect and returns -1 outside any image.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEWBOARD.MouseClick

        If IsNothing(CurrentBmp) = True Then
            Exit Sub
        End If

        Dim Index As Integer = ImageModules.GetClickablePictureIndex(hasBmpRect, e)
        If Index = -1 Then
            Exit Sub
        End If

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                FileSelect(Index, Not CurrentBmp(Index).Checked, True)
        End Select
    End Sub

    ''' <summary>
    ''' A press outside any image installs an empty ContextMenuStrip, so no menu opens there. A
    ''' right press on an image rebuilds the open, add and delete tag submenus for that image.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEWBOARD.MouseDown

        If IsNothing(CurrentBmp) = True Then
            Exit Sub
        End If

        Dim Index As Integer = ImageModules.GetClickablePictureIndex(hasBmpRect, e)
        If Index = -1 Then
            ContextMenuStrip = New ContextMenuStrip
            Exit Sub
        End If

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                tsmTAG_OPEN.DropDownItems.Clear()
                tsmTAG_ADD.DropDownItems.Clear()
                tsmTAG_DEL.DropDownItems.Clear()
                ' When chkDISPALL is checked, the submenus and their items are created but
                ' disabled, so the tags can be seen but not used.
                If chkDISPALL.Checked Then
                    tsmTAG_OPEN.Enabled = False
                    tsmTAG_ADD.Enabled = False
                    tsmTAG_DEL.Enabled = False
                Else
                    tsmTAG_OPEN.Enabled = True
                    tsmTAG_ADD.Enabled = True
                    tsmTAG_DEL.Enabled = True
                End If

                Dim Tag As TagInfo
                Dim tsmiOpen As ToolStripMenuItem
                Dim tsmiAdd As ToolStripMenuItem
                Dim tsmiDel As ToolStripMenuItem
                Select Case NetType
                    ' For these net types the tags come from FileInfo.Tag, filled while the list
                    ' page was parsed. Each tag gets one item in each submenu, and all items with
                    ' the same text share the same three handlers.
                    Case xbNetType.Danbooru, xbNetType.Yandere, xbNetType.Konachan
                        For Each Tag In CurrentBmp.Item(Index).FileInfo.Tag
                            tsmiOpen = New ToolStripMenuItem(Tag.TagName)
                            tsmiAdd = New ToolStripMenuItem(Tag.TagName)
                            tsmiDel = New ToolStripMenuItem(Tag.TagName)
                            If chkDISPALL.Checked Then
                                tsmiOpen.Enabled = False
                                tsmiAdd.Enabled = False
                                tsmiDel.Enabled = False
                            Else
                                tsmiOpen.Enabled = True
                                tsmiAdd.Enabled = True
                                tsmiDel.Enabled = True
                            End If
                            AddHandler tsmiOpen.Click, AddressOf ContextTagOpen
                            tsmTAG_OPEN.DropDownItems.Add(tsmiOpen)
                            AddHandler tsmiAdd.Click, AddressOf ContextTagAdd
                            tsmTAG_ADD.DropDownItems.Add(tsmiAdd)
                            AddHandler tsmiDel.Click, AddressOf ContextTagDel
                            tsmTAG_DEL.DropDownItems.Add(tsmiDel)
                        Next
                    Case xbNetType.AnimePictures
                        '全てを読込みAnimeタグカテゴリの内容を読込み表示する
                        Me.Cursor = Cursors.WaitCursor
                        Try
                            ' For AnimePictures, tags come from the cached post page and not from the
                            ' list data.
                            Dim FilePath As String = SaveCacheHTML(CurrentBmp.Item(Index).Text)
                            If Len(FilePath) <> 0 Then
                                Dim Page As String
                                Using SR As New IO.StreamReader(FilePath, System.Text.Encoding.UTF8)
                                    Page = SR.ReadToEnd
                                End Using
                                Page = Replace(Page, vbTab, "")

                                'KeyWordが含まれている場合
                                Dim KeyWord As String = "<meta name=""description"" content="""
                                Dim Buf As String
                                ' Reads the page's meta description. The text after the イラスト
                                ' marker and one more character holds the tags, one per line, up
                                ' to the closing `" />`.
                                If InStr(Page, KeyWord, CompareMethod.Binary) > 0 Then
                                    Buf = Mid(Page, InStr(Page, KeyWord, CompareMethod.Binary) + Len(KeyWord))

                                    KeyWord = "イラスト"
                                    Buf = Mid(Buf, InStr(Buf, KeyWord, CompareMethod.Binary) + Len(KeyWord) + 1)

                                    Buf = Mid(Buf, 1, InStr(Buf, """ />", CompareMethod.Binary) - 1)

                                    Dim TagList() As String = Split(Buf, vbLf)
                                    If TagList.Count <> 0 Then
                                        For j As Integer = 0 To TagList.Count - 1
                                            ' A blank first line is skipped, and a blank line
                                            ' anywhere after it ends the tag list.
                                            If Len(TagList(j)) <> 0 Then
                                                Buf = Trim(TagList(j))
                                                tsmiOpen = New ToolStripMenuItem(Buf)
                                                tsmiAdd = New ToolStripMenuItem(Buf)
                                                tsmiDel = New ToolStripMenuItem(Buf)
                                                If chkDISPALL.Checked Then
                                                    tsmiOpen.Enabled = False
                                                    tsmiAdd.Enabled = False
                                                    tsmiDel.Enabled = False
                                                Else
                                                    tsmiOpen.Enabled = True
                                                    tsmiAdd.Enabled = True
                                                    tsmiDel.Enabled = True
                                                End If
                                                AddHandler tsmiOpen.Click, AddressOf ContextTagOpen
                                                tsmTAG_OPEN.DropDownItems.Add(tsmiOpen)
                                                AddHandler tsmiAdd.Click, AddressOf ContextTagAdd
                                                tsmTAG_ADD.DropDownItems.Add(tsmiAdd)
                                                AddHandler tsmiDel.Click, AddressOf ContextTagDel
                                                tsmTAG_DEL.DropDownItems.Add(tsmiDel)
                                            Else
                                                If j <> 0 Then
                                                    Exit For
                                                End If
                                            End If
                                        Next

                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        Me.Cursor = Cursors.Default
                End Select
                ' Setting the menu at mouse-down makes it the menu the control shows for this
                ' right click.
                Me.ContextMenuStrip = ContextMenuStrip1

        End Select
    End Sub

    Private Sub cmdSEARCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSEARCH.Click
        ' Runs the same search path as pressing Enter in the search box, passing the box text as
        ' the sender.
        cobSEARCH_WORD_KeyDown(cobSEARCH_WORD.Text, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub ContextTagOpen(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Puts the chosen tag into the search box and searches for it, which starts a new search
        ' from PageNo 0.
        cobSEARCH_WORD.Text = CType(sender, ToolStripMenuItem).Text
        cobSEARCH_WORD_KeyDown(cobSEARCH_WORD.Text, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
    End Sub


End Class
