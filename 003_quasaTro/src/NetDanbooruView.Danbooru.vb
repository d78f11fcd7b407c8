' Runs an image search for the control and shows its results. Pressing Enter in the search box
' saves the word, adds it to the dropdown, and calls GetResponse, which picks a loader by NetType.
' GetResponse1 gets a post-list page, either downloaded or taken from LoadPageList. It scans the
' HTML by plain string search for tag links and posts, builds BitmapInfo records in BmpList and
' CurrentBmp keyed by data-id, then loads each image from cache or the network. Page 0 starts a
' new search and clears the shared state, while other page numbers keep it so revisited pages and
' posts already seen are reused.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Web
Imports System.Net
Imports System.IO
Imports csCore
Imports csCore.Forms
Imports System.Windows.Forms

Partial Public Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

    Private Sub cobSEARCH_WORD_KeyDown(sender As Object, e As KeyEventArgs) Handles cobSEARCH_WORD.KeyDown
        ' Only Enter with non-empty text starts a search; the word is written to the config before
        ' the search starts.
        If e.KeyCode = Keys.Enter AndAlso Len(cobSEARCH_WORD.Text) <> 0 Then
            WriteConfig(CurrentSettingPath, "Last Search Word", cobSEARCH_WORD.Text)
            If cobSEARCH_WORD.Items.Contains(cobSEARCH_WORD.Text) = False Then cobSEARCH_WORD.Items.Add(cobSEARCH_WORD.Text)
            GetResponse(cobSEARCH_WORD.Text, 0)
        End If
    End Sub
#Region "XBRZ"
    ''' <summary>
    ''' A NetType not listed here matches no case, so nothing is loaded.
    ''' </summary>
    Private Function GetResponse(Optional ByVal SearchWord As String = "", Optional ByVal PageNo As Integer = 0) As Boolean
        Select Case NetType
            Case xbNetType.Danbooru
                GetResponse1(SearchWord, PageNo)
            Case xbNetType.AnimePictures
                GetResponse2(SearchWord, PageNo)
            Case xbNetType.yanDere
                GetResponse3(SearchWord, PageNo)
            Case xbNetType.Konachan
                GetResponse4(SearchWord, PageNo)
        End Select
    End Function

    Private Function GetResponse1(Optional ByVal SearchWord As String = "", Optional ByVal PageNo As Integer = 0) As Boolean
        Dim fs As StreamReader
        Dim srcCode As String
        Dim Encord As String
        Dim SearchUrl As String
        Dim TmpFilePath As String
        Dim TmpWord As String
        Dim TmpString As String
        Dim TmpString2 As String
        Dim ProgressBar As SplashForm = Nothing

        Try
            TagsList = New List(Of LinkInfo)
            CurrentBmp = New List(Of BitmapInfo)

            ' PageNo 0 means a fresh search: the page cache, the seen-id list and the selection
            ' are reset, and every old bitmap is closed first.
            If PageNo = 0 Then
                LoadPageList = New List(Of PageInfo)
                DataIdList = New List(Of String)

                If IsNothing(BmpList) = False Then
                    For Each bmpinfo As BitmapInfo In BmpList
                        With bmpinfo
                            ' Each bitmap goes through a local variable and is written back after
                            ' ImageClose, so whatever ImageClose leaves in that variable replaces
                            ' the stored reference.
                            Dim BMP As Bitmap = .SourceBmp
                            ImageClose(BMP)
                            .SourceBmp = BMP
                            BMP = .ThumbBmp
                            ImageClose(BMP)
                            .ThumbBmp = BMP
                        End With
                    Next
                End If
                BmpList = New List(Of BitmapInfo)
                SelectedItemCount = 0
                SelectedItem = New List(Of String)
            End If

            ' The control stays disabled while the splash form shows progress; every exit path
            ' below restores Enabled and the cursor.
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            ProgressBar = New SplashForm
            ProgressBar.prgValue = 0
            ProgressBar.prgMaximum = 0
            ProgressBar.Text = "読込中・・・"
            ProgressBar.Msg = "ページを読込中・・・"
            ProgressBar.Show(Me)

            TmpFilePath = NetFolderPath & "/" & NetID & "/temp.html"

            If PageNo = 0 Then
                ' Only SearchWord is escaped, so "a b" becomes "a%20b"; the option words are added
                ' after raw spaces, and the page parameter is added only for nonzero pages.
                SearchUrl = BaseURL & "/posts?utf8=%E2%9C%93&tags=" & Uri.EscapeDataString(SearchWord) & " " & OptionWord1 & " " & OptionWord2
            Else
                SearchUrl = BaseURL & "/posts?utf8=%E2%9C%93&tags=" & Uri.EscapeDataString(SearchWord) & " " & OptionWord1 & " " & OptionWord2 & "&page=" & PageNo
            End If


            ' ContainsKey and IndexOfKey get PageNo turned into its text, which matches the names
            ' given to the page items below.
            If PageNo <> 0 Then
                If lsvPAGE.SelectedItems.Count <> 0 Then lsvPAGE.SelectedItems(0).Selected = False
                If lsvPAGE.Items.ContainsKey(PageNo) Then
                    lsvPAGE.Items.Item(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If
            End If

            ' A page already in LoadPageList is reused without downloading. Page 0 is stored as 1,
            ' so asking for page 1 later gets the page 0 copy.
            Dim isLoadOnline As Boolean = True
            If LoadPageList.Count <> 0 Then
                For Each PageInfo As PageInfo In LoadPageList
                    If PageInfo.PageNo = PageNo Then
                        isLoadOnline = False
                        srcCode = PageInfo.Page
                        Exit For
                    End If
                Next
            End If

            If isLoadOnline = True Then

                Dim downloadCheck As Boolean = False
                ' Retries until the download works; if the user declines a retry, the UI is
                ' restored and the method returns False.
                Do
                    Try
                        Dim Web = New System.Net.WebClient
                        Web.DownloadFile(SearchUrl, TmpFilePath)
                        Web.Dispose()
                        ' The search word is recorded only after a successful download.
                        AddSearchWord(SearchWord)
                        downloadCheck = True
                    Catch ex As Exception
                        If MsgBox("一時ファイルの保存時にエラーが発生しました" & vbCrLf & "再試行しますか？", vbOKCancel) <> MsgBoxResult.Ok Then
                            Try
                                ProgressBar.Close()
                                ProgressBar.Dispose()
                                ProgressBar = Nothing
                                Me.Enabled = True
                            Catch ex2 As Exception

                            End Try
                            Me.Cursor = Cursors.Default
                            Return False
                        End If
                    End Try
                Loop While downloadCheck = False

                '解析
                ProgressBar.Msg = "ページを解析中・・・"
                ProgressBar.Refresh()
                Encord = ""
                ' With no configured Encoding, the charset is read from the page. For
                ' charset="utf-8" the text after "charset=" loses its leading quote and is cut at
                ' the next quote, giving utf-8.
                If Len(Encoding) = 0 Then
                    'エンコード取得
                    fs = New System.IO.StreamReader(TmpFilePath, ReadEncoding)
                    srcCode = fs.ReadToEnd()
                    fs.Close()

                    ' Only CR+LF pairs are removed, so markers that were split across Windows line
                    ' breaks can still be found.
                    srcCode = Replace(srcCode, vbCrLf, "")
                    If InStr(srcCode, "charset=", CompareMethod.Text) > 0 Then

                        TmpString = Mid(srcCode, InStr(srcCode, "charset=", CompareMethod.Text) + 8)
                        If Mid(TmpString, 1, 1) = """" Then TmpString = Mid(TmpString, 2)
                        TmpString = Mid(TmpString, 1, InStr(TmpString, """", CompareMethod.Text) - 1)
                        Encord = LCase(TmpString)
                    End If
                Else
                    fs = New System.IO.StreamReader(TmpFilePath, ReadEncoding)
                    srcCode = fs.ReadToEnd()
                    fs.Close()
                    srcCode = Replace(srcCode, vbCrLf, "")
                    Encord = Encoding
                End If

                ' The page text is cached under its page number so it can be revisited without
                ' going online.
                Dim PageInfo As PageInfo
                If PageNo = 0 Then
                    PageInfo.PageNo = 1
                Else
                    PageInfo.PageNo = PageNo
                End If
                PageInfo.Page = srcCode
                LoadPageList.Add(PageInfo)
            End If

            ProgressBar.Msg = "タグ情報を解析中・・・"
            ProgressBar.Refresh()


            ' Scans for tag links after the tag-box section. For <a class="search-tag"
            ' href="/posts?tags=cat">cat</a>, URL is /posts?tags=cat and Value is cat. The text
            ' then moves past the URL plus its two closing characters (">).
            TmpWord = "<section id=""tag-box"">"
            If InStr(srcCode, TmpWord, CompareMethod.Text) > 0 Then

                TmpString = Mid(srcCode, InStr(srcCode, TmpWord, CompareMethod.Binary) + Len(TmpWord))
                TmpWord = "<a class=""search-tag"" href="""

                Do While InStr(TmpString, TmpWord, CompareMethod.Binary) > 0
                    Dim TagsInfo As LinkInfo
                    TagsInfo.URL = Mid(TmpString, InStr(TmpString, TmpWord, CompareMethod.Binary) + Len(TmpWord))
                    TagsInfo.URL = Mid(TagsInfo.URL, 1, InStr(TagsInfo.URL, """>", CompareMethod.Binary) - 1)
                    TmpString = Mid(TmpString, InStr(TmpString, TagsInfo.URL, CompareMethod.Binary) + Len(TagsInfo.URL) + 2)
                    TagsInfo.Value = Mid(TmpString, 1, InStr(TmpString, "</a>", CompareMethod.Binary) - 1)
                    TagsList.Add(TagsInfo)
                Loop
            End If

            ' The tag list is rebuilt for every page, even a cached one.
            lsvTAGS.Items.Clear()
            If TagsList.Count <> 0 Then
                For i = 0 To TagsList.Count - 1
                    lsvTAGS.Items.Add(TagsList(i).Value)
                Next
            End If

            ' A fresh search fills pages 1 to 999, each named with its number so later page
            ' changes can select it by key.
            If PageNo = 0 Then
                Dim pageItems As New List(Of ListViewItem)
                For i = 1 To 999
                    pageItems.Add(New ListViewItem(CStr(i)) With {.Name = CStr(i)})
                Next
                lsvPAGE.Items.Clear()
                lsvPAGE.Items.AddRange((pageItems).ToArray)
            Else
                If lsvPAGE.SelectedItems.Count <> 0 Then lsvPAGE.SelectedItems(0).Selected = False
                If lsvPAGE.Items.ContainsKey(PageNo) Then
                    lsvPAGE.Items.Item(lsvPAGE.Items.IndexOfKey(PageNo)).Selected = True
                End If
            End If


            ProgressBar.Msg = "画像情報を解析中・・・"
            ProgressBar.Refresh()


            ' Each pass reads data-id and data-tags from the next occurrences, then moves the text
            ' past the next img src marker. After the first pass, TmpWord holds that img marker,
            ' so the loop goes on while another <img src=" remains.
            TmpWord = "<div id=""posts"">"
            If InStr(srcCode, TmpWord, CompareMethod.Text) > 0 Then
                TmpString = Mid(srcCode, InStr(srcCode, TmpWord, CompareMethod.Binary) + Len(TmpWord))

                TmpWord = "<article id="""
                Do While InStr(TmpString, TmpWord, CompareMethod.Binary) > 0

                    TmpWord = "data-id="""
                    TmpString2 = Mid(TmpString, InStr(TmpString, TmpWord, CompareMethod.Binary) + Len(TmpWord))
                    TmpString2 = Mid(TmpString2, 1, InStr(TmpString2, """", CompareMethod.Binary) - 1)
                    Dim DataId = TmpString2

                    TmpWord = "data-tags="""
                    TmpString2 = Mid(TmpString, InStr(TmpString, TmpWord, CompareMethod.Binary) + Len(TmpWord))
                    TmpString2 = Mid(TmpString2, 1, InStr(TmpString2, """", CompareMethod.Binary) - 1)
                    Dim TagStr = TmpString2

                    TmpWord = "<img src="""
                    TmpString = Mid(TmpString, InStr(TmpString, TmpWord, CompareMethod.Binary) + Len(TmpWord))

                    ' A data-id seen on an earlier page reuses its existing BmpList record, which
                    ' keeps any bitmap already loaded; new ids get a fresh record.
                    If DataIdList.Contains(DataId) = False Then
                        Dim BmpInfo As New BitmapInfo
                        Dim FileInfo As csFileInfo = Nothing

                        With BmpInfo
                            .Text = DataId
                            ' Ids found in HistoryList are shown as Complete at once.
                            If HistoryList.Contains(DataId) Then
                                .StatusFlg = StatusFlgInfo.Complete
                            Else
                                .StatusFlg = StatusFlgInfo.None
                            End If
                            .Checked = False
                            .Type = "file"
                            ' The image URL is BaseURL joined to the src value, for example
                            ' BaseURL & "/data/x.jpg".
                            FileInfo.FileName = BaseURL & Mid(TmpString, 1, InStr(TmpString, """", CompareMethod.Binary) - 1)

                            'タグ一覧作成
                            FileInfo.Tag = New List(Of TagInfo)
                            If Len(TagStr) <> 0 Then
                                ' Tags are split on single spaces, so repeated spaces give empty
                                ' tag names.
                                Dim TagArry() As String = Split(TagStr, " ")
                                If TagArry.Count <> 0 Then
                                    For j = 0 To TagArry.Count - 1
                                        Dim TagInfo As New TagInfo
                                        TagInfo.TagName = TagArry(j)
                                        FileInfo.Tag.Add(TagInfo)
                                    Next
                                End If
                            End If
                            .FileInfo = FileInfo
                        End With
                        ' New records go into BmpList for the whole search and CurrentBmp for this
                        ' page; DataIdList keeps them from being added twice.
                        BmpList.Add(BmpInfo)
                        CurrentBmp.Add(BmpInfo)
                        DataIdList.Add(DataId)
                    Else
                        For Each BitmapInfo As BitmapInfo In BmpList
                            If BitmapInfo.Text = DataId Then
                                CurrentBmp.Add(BitmapInfo)
                                Exit For
                            End If
                        Next
                    End If
                Loop
            End If


            ProgressBar.prgValue = 0
            ProgressBar.prgMaximum = CurrentBmp.Count
            ProgressBar.Msg = "画像情報を解析中・・・"
            ProgressBar.Refresh()

            ' The scroll position is reset before images are loaded so the board starts at the top
            ' for the new page.
            SetScrollBar(0, xbFindType.None)

            If CurrentBmp.Count <> 0 Then

                ' Only records without a SourceBmp are loaded: from cache when isLoadCache is set,
                ' otherwise over HTTP. A failed request marks the record Error, and only records
                ' not marked Error are saved to the cache.
                For cntIndex = 0 To CurrentBmp.Count - 1
                    Dim IsLoaded As Boolean
                    If IsNothing(CurrentBmp(cntIndex).SourceBmp) = True Then
                        IsLoaded = False
                        If isLoadCache = True Then
                            IsLoaded = LoadCache(cntIndex)
                        End If

                        If IsLoaded = False Then
                            Try
                                Dim Request = System.Net.HttpWebRequest.Create(CurrentBmp(cntIndex).FileInfo.FileName)
                                Using Responce = Request.GetResponse()
                                    Dim ioStream = Responce.GetResponseStream()
                                    CurrentBmp(cntIndex).SourceBmp = ImageModules.LoadImageFromStream(ioStream, False, False)
                                End Using

                            Catch ex As Exception
                                CurrentBmp(cntIndex).StatusFlg = StatusFlgInfo.Error
                            End Try
                        End If

                        If CurrentBmp(cntIndex).StatusFlg <> StatusFlgInfo.Error Then
                            If isSaveCache = True Then
                                SaveCache(cntIndex)
                            End If
                        End If
                    Else
                        IsLoaded = True
                    End If

                    ' The board is redrawn after each image that was not already loaded, so images
                    ' appear one by one instead of all at the end.
                    If IsLoaded = False Then pnlVIEWBOARD.Refresh()

                    ProgressBar.PerformStep()
                    ProgressBar.Refresh()
                Next
            End If

            ' The splash form is closed and disposed and the control is turned back on before the
            ' parent form is reactivated.
            ProgressBar.Activate()
            ProgressBar.Close()
            ProgressBar.Dispose()
            ProgressBar = Nothing
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.FindForm.Activate()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Try
                ProgressBar.Close()
                ProgressBar.Dispose()
                ProgressBar = Nothing
                Me.Enabled = True
                Me.Cursor = Cursors.Default
            Catch ex2 As Exception

            End Try
        End Try

    End Function
#End Region


End Class
