' Downloads a web page through a temporary file, decodes it by a set or detected charset, and can
' follow the absolute links it contains, keeping each page's URL, HTML and title in HTMLInfo.
' AnalyzeTemp then scans the page at Index for quoted URLs that end in a managed image extension,
' filters them and fills FileDim, which SaveImage downloads entry by entry into a folder. Callers
' set NetFolderPath before GetResponse, which also creates the temp and history folders and, when
' HistoryCheck is on, loads the page and item histories from .xif XML catalogs. Histories grow in
' memory and reach disk only through SaveHistory and SaveHistoryItem. Failures in GetResponse and
' AnalyzeTemp come back as False with the exception kept in Ex.
Imports System.Text
Imports System.Collections.Generic
Imports System.Net
Imports csCore

Public Class NETLib

    Dim isConvert As Boolean
    ''' <summary>
    ''' Image candidates found by the last AnalyzeTemp; SaveImage reads entries by position, and the
    ''' array is Nothing after an analysis that found none.
    ''' </summary>
    Dim FileDim() As NETFileInfo
    #Region " Public Properties"

    ''' <summary>
    ''' Base folder for the temp and history subfolders; GetResponse fails with an exception message
    ''' when it is empty.
    ''' </summary>
    Property NetFolderPath() As String
        Get
            Return c_NetFolderPath
        End Get
        Set(ByVal value As String)
            c_NetFolderPath = value
        End Set
    End Property
    Dim c_NetFolderPath As String

    ''' <summary>
    ''' Names the page-history catalog file, CatalogName.xif, under the history folder.
    ''' </summary>
    Property CatalogName() As String
        Get
            Return c_CatalogName
        End Get
        Set(ByVal value As String)
            ' An empty name is ignored, keeping both the previous catalog name and item catalog
            ' name.
            If Microsoft.VisualBasic.Len(value) = 0 Then Exit Property
            c_CatalogName = value
            ' Setting the catalog name also derives the item catalog name, e.g. history gives
            ' historyitem; set ItemCatalogName afterwards to use a different one.
            ItemCatalogName = value & "item"

        End Set
    End Property
    Dim c_CatalogName As String

    Property ItemCatalogName() As String
        Get
            Return c_ItemCatalogName
        End Get
        Set(ByVal value As String)
            c_ItemCatalogName = value
        End Set
    End Property
    Dim c_ItemCatalogName As String

    ''' <summary>
    ''' Selects which history is consulted when HistoryCheck is on: Header or Full drops links
    ''' already in the page history in GetFilteringUrlList, and Item or Full drops image URLs
    ''' already in the item history in AnalyzeTemp.
    ''' </summary>
    Property CheckType() As csCore.HTTPImportCheckType
        Get
            Return c_CheckType
        End Get
        Set(ByVal value As csCore.HTTPImportCheckType)
            c_CheckType = value
        End Set
    End Property
    Dim c_CheckType As HTTPImportCheckType
    ''' <summary>
    ''' Turns on loading of both histories in GetResponse, recording of fetched pages, and the
    ''' CheckType checks.
    ''' </summary>
    Property HistoryCheck() As Boolean
        Get
            Return c_HistoryCheck
        End Get
        Set(ByVal value As Boolean)
            c_HistoryCheck = value
        End Set
    End Property
    Dim c_HistoryCheck As Boolean

    Property HistoryAdd() As Boolean
        Get
            Return c_HistoryAdd
        End Get
        Set(ByVal value As Boolean)
            c_HistoryAdd = value
        End Set
    End Property
    Dim c_HistoryAdd As Boolean

    ''' <summary>
    ''' When set, GetResponse also fetches every link that GetFilteringUrlList accepts from the
    ''' first page.
    ''' </summary>
    Property ChildResponse() As Boolean
        Get
            Return c_ChildResponse
        End Get
        Set(ByVal value As Boolean)
            c_ChildResponse = value
        End Set
    End Property
    Dim c_ChildResponse As Boolean

    ''' <summary>
    ''' Enables the Add and Delete entries of Filter in GetFilteringUrlList; the list is ignored
    ''' while this is False.
    ''' </summary>
    Property isFilter() As Boolean
        Get
            Return c_isFilter
        End Get
        Set(ByVal value As Boolean)
            c_isFilter = value
        End Set
    End Property
    Dim c_isFilter As Boolean

    Property Filter() As List(Of csCore.HTTPImportFilterInfo)
        Get
            Return c_Filter
        End Get
        Set(ByVal value As List(Of csCore.HTTPImportFilterInfo))
            c_Filter = value
        End Set
    End Property
    Dim c_Filter As List(Of csCore.HTTPImportFilterInfo)

    ''' <summary>
    ''' Enables NameFilter in AnalyzeTemp, where Replace entries rewrite each URL before Add and
    ''' Delete entries are checked.
    ''' </summary>
    Property isNameFilter() As Boolean
        Get
            Return c_isNameFilter
        End Get
        Set(ByVal value As Boolean)
            c_isNameFilter = value
        End Set
    End Property
    Dim c_isNameFilter As Boolean

    Property NameFilter() As List(Of csCore.HTTPImportFilterInfo)
        Get
            Return c_NameFilter
        End Get
        Set(ByVal value As List(Of csCore.HTTPImportFilterInfo))
            c_NameFilter = value
        End Set
    End Property
    Dim c_NameFilter As List(Of csCore.HTTPImportFilterInfo)

    Property TargetIsLinkOnly() As Boolean
        Get
            Return c_TargetIsLinkOnly
        End Get
        Set(ByVal value As Boolean)
            c_TargetIsLinkOnly = value
        End Set
    End Property
    Dim c_TargetIsLinkOnly As Boolean

    ''' <summary>
    ''' Charset name forced for decoding; when empty, GetHtmlResponse reads with ReadEncoding and
    ''' looks for a charset= declaration instead.
    ''' </summary>
    Property Encoding() As String
        Get
            Return c_Encoding
        End Get
        Set(ByVal value As String)
            c_Encoding = value
        End Set
    End Property
    Dim c_Encoding As String

    Property URL() As String
        Get
            Return c_URL
        End Get
        Set(ByVal value As String)
            c_URL = value
        End Set
    End Property
    Dim c_URL As String

    Property ROOT() As String
        Get
            Return c_ROOT
        End Get
        Set(ByVal value As String)
            c_ROOT = value
        End Set
    End Property
    Dim c_ROOT As String

    Property DOM() As String
        Get
            Return c_DOM
        End Get
        Set(ByVal value As String)
            c_DOM = value
        End Set
    End Property
    Dim c_DOM As String

    ''' <summary>
    ''' Reset to NetFolderPath/temp/temp.html on every fetch, so each download overwrites the
    ''' previous page's file.
    ''' </summary>
    Property TempFilePath() As String
        Get
            Return c_TempFilePath
        End Get
        Set(ByVal value As String)
            c_TempFilePath = value
        End Set
    End Property
    Dim c_TempFilePath As String

    ''' <summary>
    ''' Decoding used for the first read when Encoding is empty; Init sets Shift-JIS.
    ''' </summary>
    Property ReadEncoding() As System.Text.Encoding
        Get
            Return c_ReadEncoding
        End Get
        Set(ByVal value As System.Text.Encoding)
            c_ReadEncoding = value
        End Set
    End Property
    Dim c_ReadEncoding As System.Text.Encoding

    Property HTML() As String
        Get
            Return c_HTML
        End Get
        Set(ByVal value As String)
            c_HTML = value
        End Set
    End Property
    Dim c_HTML As String

    ''' <summary>
    ''' Becomes True when a GetResponse call runs to its end; only Init sets it back to False.
    ''' </summary>
    ReadOnly Property IsLoaded() As Boolean
        Get
            Return c_IsLoaded
        End Get
    End Property
    Dim c_IsLoaded As Boolean

    ''' <summary>
    ''' Pages from the last GetResponse: entry 0 is the requested URL, later entries are child pages
    ''' in link order. It is Nothing until GetResponse runs.
    ''' </summary>
    ReadOnly Property HTMLInfo() As List(Of HTMLInfo)
        Get
            Return c_HTMLInfo
        End Get
    End Property
    Dim c_HTMLInfo As List(Of HTMLInfo)

    ReadOnly Property ImageExists() As Boolean
        Get
            Return c_ImageExists
        End Get
    End Property
    Dim c_ImageExists As Boolean

    ReadOnly Property ImageCount() As Integer
        Get
            Return c_ImageCount
        End Get
    End Property
    Dim c_ImageCount As Integer

    ''' <summary>
    ''' Path of the file written by the last successful SaveImage; cleared at the start of each
    ''' SaveImage call.
    ''' </summary>
    ReadOnly Property SavedImagePath() As String
        Get
            Return c_SavedImagePath
        End Get
    End Property
    Dim c_SavedImagePath As String

    ''' <summary>
    ''' Last exception caught by GetResponse or AnalyzeTemp; later successful calls do not clear it.
    ''' </summary>
    ReadOnly Property Ex() As Exception
        Get
            Return c_Ex
        End Get
    End Property
    Dim c_Ex As Exception
    #End Region

    Private SavedAutoNo As Integer

    ''' <summary>
    ''' Page history of URL and Title pairs: loaded from CatalogName.xif, extended by AddHistory,
    ''' written back by SaveHistory.
    ''' </summary>
    Dim HistoryList As List(Of HTMLInfo)
    ''' <summary>
    ''' Item history of image URLs: loaded from ItemCatalogName.xif, extended during AnalyzeTemp,
    ''' written back by SaveHistoryItem.
    ''' </summary>
    Dim HistoryItemList As List(Of String)

    Sub New()
        Init()
    End Sub
    Sub New(ByVal URL As String)
        ' Runs the parameterless constructor first so Init's defaults are in place before the URL
        ' is stored.
        Me.New()
        Me.URL = URL
    End Sub
    ''' <summary>
    ''' Resets settings and both in-memory histories to defaults; the CatalogName assignment also
    ''' sets ItemCatalogName to historyitem.
    ''' </summary>
    Private Sub Init()
        URL = ""
        ROOT = ""
        DOM = ""
        CatalogName = "history"
        Index = -1
        Count = 0
        HistoryAdd = False
        HistoryCheck = False
        ChildResponse = False
        isFilter = False
        Filter = New List(Of csCore.HTTPImportFilterInfo)
        isNameFilter = False
        NameFilter = New List(Of csCore.HTTPImportFilterInfo)
        TargetIsLinkOnly = False
        Encoding = ""
        HistoryList = New List(Of HTMLInfo)
        HistoryItemList = New List(Of String)

        HTML = ""
        c_IsLoaded = False
        c_ImageExists = False
        c_ImageCount = 0
        ReadEncoding = System.Text.Encoding.GetEncoding("shift-jis")
        ' AlinkOnly starts True, so AnalyzeTemp keeps only image URLs written as href values
        ' unless InitialSettings changes it.
        Me.AlinkOnly = True
    End Sub
    Function GetResponse(ByVal URL As String) As Boolean
        ' Stores the URL in the property first, so URL, ROOT and DOM describe this call
        ' afterwards.
        Me.URL = URL
        Return GetResponse()

    End Function
    Function GetResponse() As Boolean
        Try
            If Microsoft.VisualBasic.Len(URL) = 0 Then Throw New Exception("URLが指定されていません")
            If Microsoft.VisualBasic.Len(NetFolderPath) = 0 Then Throw New Exception("netフォルダが指定されていません")
            ' HTMLInfo is rebuilt on each call, so pages from an earlier call are dropped; a
            ' failure partway leaves the pages fetched so far.
            c_HTMLInfo = New System.Collections.Generic.List(Of HTMLInfo)

            HTML = ""
            Dim HTMLCode As String = ""

            If InStr(8, URL, "/") > 0 Then
                ROOT = Microsoft.VisualBasic.Mid(URL, 1, InStr(8, URL, "/"))
            Else
                ROOT = URL
            End If
            If Microsoft.VisualBasic.Right(URL, 1) <> "/" Then
                DOM = Microsoft.VisualBasic.Mid(URL, 1, InStrRev(URL, "/"))
            Else
                DOM = URL
            End If

            ' Folders are made before catalogs and downloads, since GetHtmlResponse writes into
            ' temp and the catalogs live in history.
            If Not System.IO.Directory.Exists(NetFolderPath & "/temp") Then System.IO.Directory.CreateDirectory(NetFolderPath & "/temp")
            If Not System.IO.Directory.Exists(NetFolderPath & "/history") Then System.IO.Directory.CreateDirectory(NetFolderPath & "/history")

            ' CatalogEdit.Create runs for the catalog named catalog, then CatalogName, then
            ' ItemCatalogName; the Save methods write nothing unless the matching .xif file
            ' exists.
            Dim cat As New CatalogEdit(NetFolderPath & "/history", "catalog", ".xif")
            cat.Create()
            cat = Nothing
            Dim itemCat As New CatalogEdit(NetFolderPath & "/history", CatalogName, ".xif")
            itemCat.Create()

            itemCat = Nothing
            Dim i As New CatalogEdit(NetFolderPath & "/history", ItemCatalogName, ".xif")
            i.Create()
            i = Nothing
            ' Loading replaces both in-memory lists with the file contents, so history gathered by
            ' an earlier call but not saved is discarded; with HistoryCheck off the lists keep
            ' what they had.
            If Me.HistoryCheck Then
                Me.LoadHistory(NetFolderPath & "/history", Me.HistoryList)
                Me.LoadHistoryItem(NetFolderPath & "/history", Me.HistoryItemList)

            End If
            'リクエスト取得・解析処理

            If Me.GetHtmlResponse(URL, HTMLCode) Then
                ' The requested page becomes entry 0 and Index is pointed at it, so AnalyzeTemp
                ' works on it unless Index is changed.
                Dim info As New HTMLInfo
                info.URL = URL
                info.HTML = HTMLCode
                info.Title = GetTitle(HTMLCode)
                Me.HTMLInfo.Add(info)
                Me.Index = 0
                Me.Count = 1
                If Me.HistoryCheck Then
                    ' CheckHistory returns True only for a URL not yet in the page history, so a
                    ' page is recorded there once.
                    If Me.CheckHistory(URL) Then
                        Me.AddHistory(info)
                    End If
                End If

            Else
                ' GetHtmlResponse swallows its own error, so this message is all Ex carries about
                ' the failed fetch.
                Throw New Exception("HTMLを取得出来なかったか、解析に失敗しました")
            End If

            'リクエスト取得・解析処理
            'ChildResponse
            If Me.ChildResponse Then
                Dim UrlList As New List(Of String)
                ' Links come only from the first page's HTML; child pages are not scanned for
                ' further links.
                If Me.GetFilteringUrlList(Me.HTMLInfo(0).HTML, UrlList) Then
                    If UrlList.Count <> 0 Then
                        For F As Integer = 0 To UrlList.Count - 1
                            HTMLCode = ""

                            ' One failed child fetch ends the whole call with False, although the
                            ' pages already added stay in HTMLInfo and Count.
                            If Me.GetHtmlResponse(UrlList(F), HTMLCode) Then
                                Dim info As New HTMLInfo
                                info.URL = UrlList(F)
                                info.HTML = HTMLCode
                                info.Title = GetTitle(HTMLCode)
                                Me.HTMLInfo.Add(info)
                                Me.Count += 1
                                If Me.HistoryCheck Then
                                    If Me.CheckHistory(UrlList(F)) Then
                                        Me.AddHistory(info)
                                    End If
                                End If
                            Else
                                Throw New Exception("リンク先URLのHTMLを取得出来なかったか、解析に失敗しました")

                            End If

                        Next
                    End If
                Else
                    Throw New Exception("リンク先URLの解析に失敗しました")

                End If


            End If

            'ChildResponse
            c_IsLoaded = True
            Return True
        Catch ex As Exception
            c_Ex = ex
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Downloads url to the shared temp file and returns its text, with CR LF pairs removed,
    ''' through value; any exception from download, decoding or charset parsing yields False and is
    ''' not kept.
    ''' </summary>
    Private Function GetHtmlResponse(ByVal url As String, ByRef value As String) As Boolean
        Try
            TempFilePath = NetFolderPath & "/temp/temp.html"
            Dim wc As New WebClient
            wc.DownloadFile(url, TempFilePath)
            wc.Dispose()
            ' This local hides the Encoding property and holds only a charset detected from the
            ' page; it stays empty when the property is set, so none of the re-reads below run.
            Dim Encoding As String = ""
            If Microsoft.VisualBasic.Len(Me.Encoding) = 0 Then


                Dim sr As New System.IO.StreamReader(Me.TempFilePath, Me.ReadEncoding)
                value = sr.ReadToEnd
                sr.Close()
                ' Only CR LF pairs are removed, so lone CR or LF characters stay; later scans run
                ' over the joined text.
                value = Microsoft.VisualBasic.Replace(value, Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10), "")

                ' Detection takes the first charset= anywhere in the text, matched without regard
                ' to case.
                If InStr(value, "charset=", CompareMethod.Text) > 0 Then

                    ' After the 8 characters of charset=, an optional opening quote is dropped and
                    ' the name runs to the next double quote, e.g. content="text/html;
                    ' charset=UTF-8" gives utf-8 and <meta charset="EUC-JP"> gives euc-jp; with no
                    ' double quote after it, Mid gets length -1, throws and the fetch returns
                    ' False.
                    Dim h As String = Microsoft.VisualBasic.Mid(value, InStr(value, "charset=", CompareMethod.Text) + 8)
                    If Mid(h, 1, 1) = """" Then h = Microsoft.VisualBasic.Mid(h, 2)
                    h = Microsoft.VisualBasic.Mid(h, 1, InStr(h, """", CompareMethod.Text) - 1)
                    Encoding = LCase(h)

                End If

            Else
                ' A set Encoding is read here, once, with the charset it names, in any case or
                ' form that Text.Encoding.GetEncoding knows. An unknown name fails the fetch.
                Dim sr As New System.IO.StreamReader(Me.TempFilePath, System.Text.Encoding.GetEncoding(Me.Encoding))
                value = sr.ReadToEnd
                sr.Close()
                value = Microsoft.VisualBasic.Replace(value, Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10), "")
            End If
            ' Only the exact detected names shift-jis, utf-8 and euc-jp trigger a re-read. Any
            ' other detected name keeps the first read made with ReadEncoding.
            If Encoding = "shift-jis" Then
                Dim sr As New System.IO.StreamReader(Me.TempFilePath, System.Text.Encoding.GetEncoding("shift-jis"))
                value = sr.ReadToEnd
                sr.Close()
                value = Microsoft.VisualBasic.Replace(value, Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10), "")

            End If

            If Encoding = "utf-8" Then
                Dim sr As New System.IO.StreamReader(Me.TempFilePath, System.Text.Encoding.UTF8)
                value = sr.ReadToEnd
                sr.Close()
                value = Microsoft.VisualBasic.Replace(value, Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10), "")

            End If
            If Encoding = "euc-jp" Then
                Dim sr As New System.IO.StreamReader(Me.TempFilePath, System.Text.Encoding.GetEncoding("euc-jp"))
                value = sr.ReadToEnd
                sr.Close()
                value = Microsoft.VisualBasic.Replace(value, Microsoft.VisualBasic.Chr(13) & Microsoft.VisualBasic.Chr(10), "")

            End If
            Return True

        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Returns the text between the first &lt;title&gt; and the next &lt;/title&gt;, matched
    ''' without regard to case and not trimmed, e.g. &lt;TITLE&gt; Home &lt;/TITLE&gt; gives " Home
    ''' "; a missing or unclosed title, or a title tag with attributes, gives an empty string.
    ''' </summary>
    Private Function GetTitle(ByVal html As String) As String
        If InStr(html, "<title>", CompareMethod.Text) > 0 Then
            html = Microsoft.VisualBasic.Mid(html, InStr(html, "<title>", CompareMethod.Text) + 7)
            If InStr(html, "</title>", CompareMethod.Text) > 0 Then
                html = Microsoft.VisualBasic.Mid(html, 1, InStr(html, "</title>", CompareMethod.Text) - 1)
            Else
                html = ""
            End If
            Return html
        Else
            Return ""
        End If


    End Function


    ''' <summary>
    ''' Collects absolute links from anchors whose first attribute is a quoted href, applies Filter
    ''' and the page history, and returns them de-duplicated in page order through lists; a parse
    ''' error returns False, which GetResponse turns into an exception.
    ''' </summary>
    Private Function GetFilteringUrlList(ByVal value As String, ByRef lists As List(Of String)) As Boolean
        Try
            ' Backslashes are removed from the whole page first, so no returned URL contains one.
            value = Replace(value, "\", "")
            lists = New List(Of String)
            While Microsoft.VisualBasic.Len(value) > 0

                If InStr(value, "<a ", CompareMethod.Text) > 0 Then

                    Dim ahref As String = Microsoft.VisualBasic.Mid(value, InStr(value, "<a ", CompareMethod.Text) + 3)
                    ahref = Microsoft.VisualBasic.Mid(ahref, 1, InStr(ahref, "</a>", CompareMethod.Text) - 1)

                    ' Each pass drops at least the first character of the text, so the loop ends;
                    ' normally the cut lands just past the "<a " that was read.
                    value = Microsoft.VisualBasic.Mid(value, InStr(value, ahref) + 1)
                    ' Position 6 is the quote after href=, kept in hr to find the URL's end, and
                    ' the rest must start with http, so relative links, unquoted values and spaced
                    ' forms such as href = "..." are skipped.
                    If LCase(Microsoft.VisualBasic.Mid(ahref, 1, 4)) = "href" Then
                        Dim hr As String = Microsoft.VisualBasic.Mid(ahref, 6, 1)

                        ahref = Microsoft.VisualBasic.Mid(ahref, 7)
                        If LCase(Microsoft.VisualBasic.Mid(ahref, 1, 4)) = "http" Then
                            If Me.isFilter Then
                                For Each info As HTTPImportFilterInfo In Me.Filter
                                    If Microsoft.VisualBasic.Len(ahref) = 0 Then Exit For

                                    Select Case info.FilterType
                                        Case HTTPImportFilterTypeInfo.Add
                                            If InStr(ahref, info.FilterValue, CompareMethod.Text) > 0 Then
                                                'フィルター対象が含まれている場合
                                                For Each info2 As HTTPImportFilterInfo In Me.Filter
                                                    If info2.FilterType = HTTPImportFilterTypeInfo.Delete Then
                                                        If InStr(ahref, info2.FilterValue, CompareMethod.Text) > 0 Then
                                                            'フィルター除外が含まれている場合
                                                            ahref = ""
                                                            Exit For
                                                        End If
                                                    End If
                                                Next

                                            Else
                                                'フィルター対象が含まれていない場合
                                                ahref = ""
                                                Exit For

                                            End If

                                        Case HTTPImportFilterTypeInfo.Delete
                                            For Each info2 As HTTPImportFilterInfo In Me.Filter
                                                If info2.FilterType = HTTPImportFilterTypeInfo.Delete Then
                                                    If InStr(ahref, info2.FilterValue, CompareMethod.Text) > 0 Then
                                                        'フィルター除外が含まれている場合
                                                        ahref = ""
                                                        Exit For
                                                    End If
                                                End If
                                            Next


                                    End Select
                                Next

                            End If


                            ' A second http from position 4 on, in the URL or the link text,
                            ' discards the anchor, e.g. a link carrying another URL in its query.
                            If InStr(4, ahref, "http", CompareMethod.Text) > 0 Then
                                ahref = ""
                            End If

                            If Microsoft.VisualBasic.Len(ahref) <> 0 Then
                                ahref = Microsoft.VisualBasic.Mid(ahref, 1, InStr(ahref, hr) - 1)
                                If HistoryCheck Then
                                    ' Page history applies only for Header or Full; Item alone
                                    ' leaves links unchecked here.
                                    If Me.CheckType = csCore.HTTPImportCheckType.Header Or CheckType = csCore.HTTPImportCheckType.Full Then

                                        If CheckHistory(ahref) = False Then ahref = ""

                                    End If

                                End If
                                If Microsoft.VisualBasic.Len(ahref) <> 0 Then


                                    ' Duplicates are compared exactly, so links differing only in
                                    ' case are both kept.
                                    If lists.Contains(ahref) = False Then
                                        lists.Add(ahref)
                                    End If
                                End If
                            End If
                        End If

                    End If
                Else
                    value = ""
                End If

            End While

            Return True
        Catch ex As Exception
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Replaces Lists with the history elements of FolderPath/CatalogName.xif, taking each Url and
    ''' Title attribute; a missing file leaves the list empty, while a file without a root element,
    ''' or an element lacking either attribute, throws to the caller.
    ''' </summary>
    Function LoadHistory(ByVal FolderPath As String, ByRef Lists As List(Of HTMLInfo)) As Boolean
        Dim Catalogpath As String = FolderPath & "/" & CatalogName & ".xif"
        Lists = New List(Of HTMLInfo)

        If System.IO.File.Exists(Catalogpath) = False Then Exit Function
        Dim doc As New System.Xml.XmlDocument
        ' Clearing the resolver keeps Load from fetching external DTDs or entities the catalog may
        ' refer to.
        doc.XmlResolver = Nothing
        doc.Load(Catalogpath)
        ' Only direct children of root are read, and elements with other names are skipped.
        For Each nd As System.Xml.XmlNode In doc.Item("root")
            If nd.Name = "history" Then
                Dim info As New HTMLInfo
                info.URL = nd.Attributes.GetNamedItem("Url").Value
                info.Title = nd.Attributes.GetNamedItem("Title").Value
                Lists.Add(info)
            End If

        Next


    End Function
    ''' <summary>
    ''' Works like LoadHistory on ItemCatalogName.xif, reading the Url attribute of each item
    ''' element into a string list.
    ''' </summary>
    Function LoadHistoryItem(ByVal FolderPath As String, ByRef Lists As List(Of String)) As Boolean
        Dim Catalogpath As String = FolderPath & "/" & ItemCatalogName & ".xif"
        Lists = New List(Of String)

        If System.IO.File.Exists(Catalogpath) = False Then Exit Function
        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(Catalogpath)
        For Each nd As System.Xml.XmlNode In doc.Item("root")
            If nd.Name = "item" Then
                Lists.Add(nd.Attributes.GetNamedItem("Url").Value)

            End If

        Next


    End Function
    ''' <summary>
    ''' Returns True when url is not yet in the page history, comparing against every entry; False
    ''' means the page was already seen.
    ''' </summary>
    Private Function CheckHistory(ByVal url As String) As Boolean
        For Each info As HTMLInfo In Me.HistoryList
            If info.URL = url Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Compares full URLs, not file names, though the Item check type uses it.
    ''' </summary>
    Private Function CheckHistoryItem(ByVal url As String) As Boolean
        ' Returns True when url is not yet in the item history, scanning the whole list.
        For Each info As String In Me.HistoryItemList
            If info = url Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Appends without checking for duplicates; GetResponse calls CheckHistory first.
    ''' </summary>
    Private Function AddHistory(ByVal info As HTMLInfo) As Boolean
        Me.HistoryList.Add(info)

    End Function
    ''' <summary>
    ''' Skips URLs already present, so the item history holds each URL once even when AnalyzeTemp
    ''' finds it repeatedly.
    ''' </summary>
    Private Function AddHistoryItem(ByVal url As String) As Boolean
        If Me.HistoryItemList.Contains(url) = False Then
            Me.HistoryItemList.Add(url)
        End If

    End Function
    ''' <summary>
    ''' Writes the whole in-memory page history into the existing
    ''' NetFolderPath/history/CatalogName.xif; if that file does not exist nothing is written, and
    ''' load or save errors are not caught here.
    ''' </summary>
    Function SaveHistory() As Boolean
        Dim Catalogpath As String = NetFolderPath & "/history/" & CatalogName & ".xif"

        If System.IO.File.Exists(Catalogpath) = False Then Exit Function
        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(Catalogpath)

        ' RemoveAll clears the root's children and attributes before the list is written back, so
        ' entries no longer in HistoryList disappear from the file.
        doc.Item("root").RemoveAll()
        If Me.HistoryList.Count <> 0 Then

            For F As Integer = 0 To Me.HistoryList.Count - 1
                Dim elm As System.Xml.XmlElement = doc.CreateElement("history")
                Dim attr As System.Xml.XmlAttribute = doc.CreateAttribute("Url")
                attr.Value = Me.HistoryList(F).URL

                Dim attr2 As System.Xml.XmlAttribute = doc.CreateAttribute("Title")
                attr2.Value = Me.HistoryList(F).Title

                elm.Attributes.Append(attr)
                elm.Attributes.Append(attr2)
                doc.Item("root").AppendChild(elm)

            Next

        End If
        doc.Save(Catalogpath)

    End Function
    ''' <summary>
    ''' Writes the in-memory item history into the existing ItemCatalogName.xif in the same way, one
    ''' item element per URL.
    ''' </summary>
    Function SaveHistoryItem() As Boolean
        Dim Catalogpath As String = NetFolderPath & "/history/" & ItemCatalogName & ".xif"

        If System.IO.File.Exists(Catalogpath) = False Then Exit Function
        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(Catalogpath)

        doc.Item("root").RemoveAll()
        If Me.HistoryItemList.Count <> 0 Then

            For F As Integer = 0 To Me.HistoryItemList.Count - 1
                Dim elm As System.Xml.XmlElement = doc.CreateElement("item")
                Dim attr As System.Xml.XmlAttribute = doc.CreateAttribute("Url")
                attr.Value = Me.HistoryItemList(F)

                elm.Attributes.Append(attr)
                doc.Item("root").AppendChild(elm)

            Next

        End If
        doc.Save(Catalogpath)

    End Function
    Public Function InitialSettings() As Boolean
        Dim f As New NetImportOption
        ' The option dialog is modal; only OK copies its ALinkOnly choice, and any other result
        ' leaves AlinkOnly as it was.
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.AlinkOnly = f.ALinkOnly
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Index must point into HTMLInfo after a successful GetResponse; otherwise the lookup throws
    ''' and the method returns False with Ex set. Each kept URL goes into the item history at once.
    ''' </summary>
    Public Function AnalyzeTemp() As Boolean
        Try
            Me.HTML = Me.HTMLInfo(Index).HTML
            Dim FolderURL As String = Me.HTMLInfo(Index).URL
            FolderURL = Microsoft.VisualBasic.Mid(FolderURL, 1, InStrRev(FolderURL, "/"))
            Dim NOWCount As Integer = 0

            ' Room for 2049 entries; a 2050th match throws, so the call returns False and
            ' ImageCount and ImageExists keep their earlier values.
            ReDim FileDim(2048)
            For Each info As csCore.ManagedImageTypeInfo In csCore.GlobalResource.ManagedImageTypeList
                ' Extensions are split on semicolons and empty pieces skipped, e.g. .jpg;.jpeg;
                ' gives .jpg and .jpeg; each is scanned over the whole page separately, so results
                ' are grouped by extension rather than by page order.
                Dim Types() As String = Microsoft.VisualBasic.Split(info.Extension, ";")
                For I As Integer = 0 To UBound(Types)
                    Dim type As String = Types(I)
                    If Microsoft.VisualBasic.Len(type) <> 0 Then


                        Dim tw As String = Me.HTML
                        Dim NotFoundNext As Integer = 0
                        While InStr(tw, type) > 0
                            ' A match counts only when the extension is followed directly by a
                            ' double quote, single quote or ?, as in a.jpg" or a.jpg?w=1, which
                            ' leaves out names like a.jpg.html.
                            If Microsoft.VisualBasic.Mid(tw, InStr(tw, type) + Microsoft.VisualBasic.Len(type), 1) = """" OrElse Microsoft.VisualBasic.Mid(tw, InStr(tw, type) + Microsoft.VisualBasic.Len(type), 1) = "'" OrElse Microsoft.VisualBasic.Mid(tw, InStr(tw, type) + Microsoft.VisualBasic.Len(type), 1) = "?" Then

                                ' NotFoundNext is the position of the extension's last character,
                                ' so cutting up to it ends the URL just before the quote or ?.
                                NotFoundNext = InStr(tw, type) + Microsoft.VisualBasic.Len(type) - 1
                                If AlinkOnly Then

                                    Dim h As String = Microsoft.VisualBasic.Mid(tw, 1, NotFoundNext)
                                    ' The URL is taken back to the last double quote before it, so
                                    ' only double-quoted values give a clean URL.
                                    h = Microsoft.VisualBasic.Mid(h, InStrRev(h, """") + 1)
                                    ' AlinkOnly keeps a URL only when its first occurrence in the
                                    ' text has href=" right before it, checked as href six
                                    ' characters back; src= values are dropped.
                                    If InStr(tw, h) - 6 > 0 Then

                                        If Microsoft.VisualBasic.Mid(tw, InStr(tw, h) - 6, 4) = "href" Then

                                            If Microsoft.VisualBasic.Left(h, 2) = "./" Then
                                                h = FolderURL & Microsoft.VisualBasic.Mid(h, 3)
                                            End If

                                            ' All Replace entries run first, without regard to
                                            ' case, then Add and Delete entries as in
                                            ' GetFilteringUrlList, except that these matches use
                                            ' InStr's default comparison.
                                            If isNameFilter Then
                                                For Each info2 As HTTPImportFilterInfo In Me.NameFilter
                                                    If Microsoft.VisualBasic.Len(h) = 0 Then Exit For

                                                    If info2.FilterType = HTTPImportFilterTypeInfo.Replace Then
                                                        h = Replace(h, info2.FilterValue, info2.FilterOptionValue, , , CompareMethod.Text)
                                                    End If
                                                Next
                                                For Each info2 As HTTPImportFilterInfo In Me.NameFilter
                                                    If Microsoft.VisualBasic.Len(h) = 0 Then Exit For
                                                    Select Case info2.FilterType
                                                        Case HTTPImportFilterTypeInfo.Add
                                                            If InStr(h, info2.FilterValue) > 0 Then
                                                                'フィルター対象が含まれている場合
                                                                For Each info3 As HTTPImportFilterInfo In Me.NameFilter
                                                                    If info3.FilterType = HTTPImportFilterTypeInfo.Delete Then
                                                                        If InStr(h, info3.FilterValue) > 0 Then
                                                                            'フィルター除外が含まれている場合
                                                                            h = ""
                                                                            Exit For
                                                                        End If
                                                                    End If
                                                                Next

                                                            Else
                                                                'フィルター対象が含まれていない場合
                                                                h = ""
                                                                Exit For

                                                            End If

                                                        Case HTTPImportFilterTypeInfo.Delete
                                                            For Each info3 As HTTPImportFilterInfo In Me.NameFilter
                                                                If info3.FilterType = HTTPImportFilterTypeInfo.Delete Then
                                                                    If InStr(h, info3.FilterValue) > 0 Then
                                                                        'フィルター除外が含まれている場合
                                                                        h = ""
                                                                        Exit For

                                                                    End If
                                                                End If
                                                            Next
                                                    End Select
                                                Next

                                            End If

                                            If Microsoft.VisualBasic.Len(h) <> 0 Then
                                                ' With Item or Full, a URL already in the item
                                                ' history is dropped; since each kept URL is added
                                                ' there at once, this also drops repeats within the
                                                ' page, while with HistoryCheck off a repeated URL
                                                ' gets several FileDim entries.
                                                If HistoryCheck Then
                                                    If Me.CheckType = csCore.HTTPImportCheckType.Item Or CheckType = csCore.HTTPImportCheckType.Full Then
                                                        If Me.CheckHistoryItem(h) = False Then
                                                            h = ""
                                                        End If
                                                    End If
                                                End If

                                                If Microsoft.VisualBasic.Len(h) <> 0 Then
                                                    FileDim(NOWCount).URL = h
                                                    FileDim(NOWCount).FileName = Microsoft.VisualBasic.Mid(h, InStrRev(h, "/") + 1)
                                                    Me.AddHistoryItem(FileDim(NOWCount).URL)
                                                    NOWCount += 1
                                                End If
                                            End If


                                        End If

                                    End If

                                Else

                                    ' Without AlinkOnly every quoted match is taken, src values
                                    ' included; the remaining steps match the href branch above.
                                    Dim h As String = Microsoft.VisualBasic.Mid(tw, 1, NotFoundNext)
                                    h = Microsoft.VisualBasic.Mid(h, InStrRev(h, """") + 1)

                                    If Microsoft.VisualBasic.Left(h, 2) = "./" Then
                                        h = FolderURL & Microsoft.VisualBasic.Mid(h, 3)
                                    End If

                                    If isNameFilter Then
                                        For Each info2 As HTTPImportFilterInfo In Me.NameFilter
                                            If Microsoft.VisualBasic.Len(h) = 0 Then Exit For

                                            If info2.FilterType = HTTPImportFilterTypeInfo.Replace Then
                                                h = Replace(h, info2.FilterValue, info2.FilterOptionValue, , , CompareMethod.Text)
                                            End If
                                        Next
                                        For Each info2 As HTTPImportFilterInfo In Me.NameFilter
                                            If Microsoft.VisualBasic.Len(h) = 0 Then Exit For
                                            Select Case info2.FilterType
                                                Case HTTPImportFilterTypeInfo.Add
                                                    If InStr(h, info2.FilterValue) > 0 Then
                                                        'フィルター対象が含まれている場合
                                                        For Each info3 As HTTPImportFilterInfo In Me.NameFilter
                                                            If info3.FilterType = HTTPImportFilterTypeInfo.Delete Then
                                                                If InStr(h, info3.FilterValue) > 0 Then
                                                                    'フィルター除外が含まれている場合
                                                                    h = ""
                                                                    Exit For
                                                                End If
                                                            End If
                                                        Next

                                                    Else
                                                        'フィルター対象が含まれていない場合
                                                        h = ""
                                                        Exit For

                                                    End If

                                                Case HTTPImportFilterTypeInfo.Delete
                                                    For Each info3 As HTTPImportFilterInfo In Me.NameFilter
                                                        If info3.FilterType = HTTPImportFilterTypeInfo.Delete Then
                                                            If InStr(h, info3.FilterValue) > 0 Then
                                                                'フィルター除外が含まれている場合
                                                                h = ""
                                                                Exit For

                                                            End If
                                                        End If
                                                    Next
                                            End Select
                                        Next

                                    End If

                                    If Microsoft.VisualBasic.Len(h) <> 0 Then
                                        If HistoryCheck Then
                                            If Me.CheckType = csCore.HTTPImportCheckType.Item Or CheckType = csCore.HTTPImportCheckType.Full Then
                                                If Me.CheckHistoryItem(h) = False Then
                                                    h = ""
                                                End If
                                            End If
                                        End If

                                        If Microsoft.VisualBasic.Len(h) <> 0 Then
                                            FileDim(NOWCount).URL = h
                                            FileDim(NOWCount).FileName = Microsoft.VisualBasic.Mid(h, InStrRev(h, "/") + 1)
                                            Me.AddHistoryItem(FileDim(NOWCount).URL)
                                            NOWCount += 1
                                        End If
                                    End If

                                End If
                            Else
                                NotFoundNext = InStr(tw, type) + Microsoft.VisualBasic.Len(type) - 1
                            End If


                            ' The text is cut to start at the extension's last character, so for
                            ' an extension such as .jpg the next search finds the following
                            ' occurrence.
                            tw = Microsoft.VisualBasic.Mid(tw, NotFoundNext)
                        End While
                    End If
                Next
            Next
            ' Trims the array to the entries found; with none, FileDim becomes Nothing and any
            ' SaveImage call returns False.
            If NOWCount <> 0 Then
                ReDim Preserve FileDim(NOWCount - 1)

                c_ImageCount = NOWCount
                c_ImageExists = True
            Else
                FileDim = Nothing
                c_ImageCount = 0
                c_ImageExists = False
            End If
            Return True

        Catch ex As Exception
            c_Ex = ex
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Downloads FileDim(Index) into SaveFolderPath under its file name; this Index parameter hides
    ''' the public Index field. An out-of-range Index, no prior analysis, or a failed download
    ''' returns False without setting Ex.
    ''' </summary>
    Public Function SaveImage(ByVal Index As Integer, ByVal SaveFolderPath As String) As Boolean
        Try
            c_SavedImagePath = ""
            Dim FileName As String = FileDim(Index).FileName
            ' Both paths are made absolute and the target must lie strictly inside the folder, so
            ' a name resolving elsewhere, such as one with ..\ segments, returns False before any
            ' download.
            Dim BaseFullPath As String = System.IO.Path.GetFullPath(SaveFolderPath & "/")
            Dim TargetFullPath As String = System.IO.Path.GetFullPath(SaveFolderPath & "/" & FileName)
            If Not TargetFullPath.StartsWith(BaseFullPath, StringComparison.OrdinalIgnoreCase) OrElse TargetFullPath.Length <= BaseFullPath.Length Then
                Return False
            End If
            Dim wc As New WebClient
            wc.DownloadFile(FileDim(Index).URL, SaveFolderPath & "/" & FileName)
            wc.Dispose()
            c_SavedImagePath = SaveFolderPath & "/" & FileName
            Return True

        Catch ex As Exception
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Set by Init and InitialSettings; AnalyzeTemp reads it to decide whether only href-linked
    ''' images count.
    ''' </summary>
    Public AlinkOnly As Boolean
    ''' <summary>
    ''' Selects which HTMLInfo page AnalyzeTemp scans; GetResponse sets it to 0 and Init to -1.
    ''' </summary>
    Public Index As Integer
    ''' <summary>
    ''' Number of pages in HTMLInfo, raised by GetResponse as each page is added.
    ''' </summary>
    Public Count As Integer

End Class
