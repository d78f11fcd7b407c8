' Builds the single result array of csFileInfo records that each view of the program shows:
' criteria-filtered library files, albums, tags, queues, keywords, plain folders and trash groups.
' Callers set the path properties, the lists, Dir, FindType and Cr first, then call one Search
' method, which rebuilds c_dsFileInfo. It does so either through an array that grows in 2048-slot
' steps and is trimmed at the end, or through a List turned into an array. Most Boolean Search
' methods set the array to Nothing and return False when nothing was found. SearchLibrary scans
' the smallest tag, queue or keyword index named by an equality criterion, and otherwise hands
' each album folder to a nested SearchThread that appends hits through AddResultList. Once Suspend
' is set, the scanning loops add no further records.
Option Explicit On
Imports System.Drawing
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml
Public Class clsSearch
    ''' <summary>
    ''' Read through ReadConfig for the "Hidden File Disp" and "Use Project Filter" settings at the
    ''' start of SearchLibrary.
    ''' </summary>
    Private c_ProjectConfigPath As String
    Public Property ProjectConfigPath() As String
        Get
            Return c_ProjectConfigPath
        End Get
        Set(ByVal Value As String)
            c_ProjectConfigPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Root folder whose subfolders are albums, each holding a catalog.xif that lists its files as
    ''' "file" elements with a Name attribute.
    ''' </summary>
    Private c_LibraryPath As String
    Public Property LibraryPath() As String
        Get
            Return c_LibraryPath
        End Get
        Set(ByVal Value As String)
            c_LibraryPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed to ProjectEdit to turn a link Hash into the path of a link catalog file, a thumbnail
    ''' path or a tag list.
    ''' </summary>
    Private c_LinkPath As String
    Public Property LinkPath() As String
        Get
            Return c_LinkPath
        End Get
        Set(ByVal Value As String)
            c_LinkPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds "tag", "queue" and "keyword" subfolders; each has one "&lt;id&gt;.xif" index per
    ''' entry, listing "file" elements (AlbumID, FileName) and "link" elements (Hash).
    ''' </summary>
    Private c_IndexPath As String
    Public Property IndexPath() As String
        Get
            Return c_IndexPath
        End Get
        Set(ByVal Value As String)
            c_IndexPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Folder that holds projectfilter.xif, whose criteria SearchLibrary appends to Cr when the
    ''' project filter setting is "true".
    ''' </summary>
    Private c_FilterPath As String
    Public Property FilterPath() As String
        Get
            Return c_FilterPath
        End Get
        Set(ByVal Value As String)
            c_FilterPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Its "library" subfolder is read by the three Trush searches as two levels of folders: group
    ''' folders, then album folders holding files and a catalog.xif.
    ''' </summary>
    Private c_TrushPath As String
    Public Property TrushPath() As String
        Get
            Return c_TrushPath
        End Get
        Set(ByVal Value As String)
            c_TrushPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed to ProjectEdit to resolve album names; SearchAlbum also writes a KeyPicture back into
    ''' entries that lacked a usable one.
    ''' </summary>
    Private c_AlbumList As List(Of AlbumInfo)
    Public Property AlbumList() As List(Of AlbumInfo)
        Get
            Return c_AlbumList
        End Get
        Set(ByVal value As List(Of AlbumInfo))
            c_AlbumList = value
        End Set
    End Property
    ''' <summary>
    ''' SearchTag starts at index 1, so the entry at index 0 never becomes a record; SearchFileTag*
    ''' also read ListVisible here to drop hidden tags.
    ''' </summary>
    Private c_TagList As List(Of TagInfo)
    Public Property TagList() As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            c_TagList = value
        End Set
    End Property
    Private c_QueueList As List(Of QueueInfo)
    Public Property QueueList() As List(Of QueueInfo)
        Get
            Return c_QueueList
        End Get
        Set(ByVal value As List(Of QueueInfo))
            c_QueueList = value
        End Set
    End Property
    ''' <summary>
    ''' SearchKeyword also starts at index 1, so a list of one entry yields no records.
    ''' </summary>
    Private c_KeywordList As List(Of KeywordInfo)
    Public Property KeywordList() As List(Of KeywordInfo)
        Get
            Return c_KeywordList
        End Get
        Set(ByVal value As List(Of KeywordInfo))
            c_KeywordList = value
        End Set
    End Property
    Private c_Dir() As String
    ''' <summary>
    ''' Album folders that SearchLibrary hands to SearchThread objects; SearchLibrary overwrites it
    ''' with one folder when an album criterion is given, and SearchExplorer reads only Dir(0).
    ''' </summary>
    Public Property Dir() As String()
        Get
            Return c_Dir
        End Get
        Set(ByVal Value() As String)
            c_Dir = Value
        End Set
    End Property
    Private c_FindType As xbFindType
    ''' <summary>
    ''' Chooses the sort order used by dsFileInfo, and SearchExplorer only works for the Explorer,
    ''' WinDrive and WinFolder values.
    ''' </summary>
    Public Property FindType() As xbFindType
        Get
            Return c_FindType
        End Get
        Set(ByVal Value As xbFindType)
            c_FindType = Value
        End Set
    End Property
    Private c_Cr() As dsMACriteria
    ''' <summary>
    ''' Criteria array that every candidate must satisfy in full. SearchLibrary appends hidden-file
    ''' and project-filter entries to it in place, so each call leaves it longer unless the caller
    ''' resets it; code that reads Cr(0) expects at least one entry.
    ''' </summary>
    Public Property Cr() As dsMACriteria()
        Get
            Return c_Cr
        End Get
        Set(ByVal Value() As dsMACriteria)
            c_Cr = Value
        End Set
    End Property
    Private c_AllItemCount As Integer
    Public ReadOnly Property AllItemCount() As Integer
        Get
            Return c_AllItemCount
        End Get
    End Property
    Private c_DisplayItemCount As Integer
    Public ReadOnly Property DisplayItemCount() As Integer
        Get
            Return c_DisplayItemCount
        End Get
    End Property
    Private c_dsFileInfo() As csFileInfo
    ''' <summary>
    ''' Each read sorts c_dsFileInfo through SortModules with the sort info for FindType as a
    ''' string, so reading it repeatedly repeats the sort.
    ''' </summary>
    Public ReadOnly Property dsFileInfo() As csFileInfo()
        Get
            Return SortModules.SortFileInfo(c_dsFileInfo, SortModules.GetSortInfo(CStr(FindType)))
        End Get
    End Property
    ''' <summary>
    ''' The array exactly as the last search built it, in discovery order.
    ''' </summary>
    Public ReadOnly Property dsFileInfoOriginal() As csFileInfo()
        Get
            Return c_dsFileInfo
        End Get
    End Property
    Private c_UseLCM As Boolean
    Public Property UseLCM() As Boolean
        Get
            Return c_UseLCM
        End Get
        Set(ByVal Value As Boolean)
            c_UseLCM = Value
        End Set
    End Property
    ''' <summary>
    ''' Gathers hits from the SearchThread path of SearchLibrary; ResultListClear must run first,
    ''' because AddResultList assumes the list exists.
    ''' </summary>
    Private c_ResultList As List(Of csFileInfo)
    Public Sub New()
    End Sub
    Private Sub ResultListClear()
        c_ResultList = New List(Of csFileInfo)
    End Sub
    ''' <summary>
    ''' Friend so the nested SearchThread can append. Find runs FindLibrary on the calling thread,
    ''' so appends happen one at a time.
    ''' </summary>
    Friend Sub AddResultList(ByRef fi As csFileInfo)
        c_ResultList.Add(fi)
    End Sub
    Private c_Suspend As Boolean
    ''' <summary>
    ''' When True, the loops stop producing records, and the partial results gathered so far are
    ''' still turned into the return value.
    ''' </summary>
    Public Property Suspend() As Boolean
        Get
            Return c_Suspend
        End Get
        Set(ByVal value As Boolean)
            c_Suspend = value
        End Set
    End Property
    ''' <summary>
    ''' Filters library files by every criterion in Cr and returns True when any matched. An
    ''' equality criterion on a tag, queue or keyword drives the scan from that index, in that order
    ''' of preference; otherwise every folder in Dir is scanned. A missing album folder, or an index
    ''' criterion with no resolved id, returns False with c_dsFileInfo set to Nothing. When Dir is
    ''' not narrowed to one album, a progress splash is shown with owner as parent.
    ''' </summary>
    Public Function SearchLibrary(ByRef owner As Form) As Boolean
        Dim BasePath As String
        Dim Buf As csFileInfo
        Dim Ind As Integer
        Dim Svr As Integer
        Dim tmpsvr As String
        Dim xDoc As XmlDocument = Nothing
        Dim xNod As XmlNode
        Dim pFlag As Boolean, iFlag As Boolean, lFlag As Boolean
        Dim frd As Integer
        Dim fd_temp As Boolean
        Dim tagindex As Integer, tagcount As Integer
        Dim queueindex As Integer, queuecount As Integer
        Dim keywordindex As Integer, keywordcount As Integer
        Ind = 0
        ' Starts with slots 0..2048; Ind counts filled slots and is used for the trim at the end.
        ReDim c_dsFileInfo(2048)
        'IndexではなくカタログからアルバムID検索
        fd_temp = False
        ' -1 means no criterion of that kind has been chosen yet; the paired count keeps the
        ' chosen criterion's nOption1 for comparison.
        tagindex = -1
        tagcount = -1
        queueindex = -1
        queuecount = -1
        keywordindex = -1
        keywordcount = -1
        BasePath = ""
        'Hiddenファイルの表示
        If ReadConfig(ProjectConfigPath, "Hidden File Disp") = "True" Then

        Else
            ' The match is against the exact string "True"; any other value, including an empty
            ' one, appends a "hidden"/"show" criterion to Cr itself.
            ReDim Preserve Cr(UBound(Cr) + 1)
            Cr(UBound(Cr)).TypeName = "hidden"
            Cr(UBound(Cr)).Value = "show"
        End If
        'プロジェクトフィルタに接続
        If ReadConfig(ProjectConfigPath, "Use Project Filter") = "true" Then
            ' The project filter check compares with lower-case "true". Copied criteria carry
            ' TypeName, Value and Mark only; their Type is set in the next loop with the rest.
            Dim pf As List(Of dsMACriteria) = GetFilterCatalog(FilterPath, "projectfilter.xif")
            If pf.Count Then
                For frd = 0 To pf.Count - 1
                    ReDim Preserve Cr(UBound(Cr) + 1)
                    Cr(UBound(Cr)).TypeName = pf(frd).TypeName
                    Cr(UBound(Cr)).Value = pf(frd).Value
                    Cr(UBound(Cr)).Mark = pf(frd).Mark
                Next
            End If
        End If
        'アルバムプロパティ、タグプロパティを取得
        For frd = 0 To UBound(Cr)
            ' Type is resolved for every criterion, including those just appended, before anything
            ' tests Type. For equality criteria on album name, tag, queue and keyword the matching
            ' list is consulted; the next loop relies on the sOption1 and nOption1 of those
            ' criteria.
            SetCriteriaType(Cr(frd))
            If Cr(frd).Type = dsMACriteriaType.AlbumName AndAlso Cr(frd).Mark = "=" Then SetAlbumSearchOption(AlbumList, Cr(frd))
            If Cr(frd).Type = dsMACriteriaType.Tag AndAlso Cr(frd).Mark = "=" Then SetTagSearchOption(TagList, Cr(frd))
            If Cr(frd).Type = dsMACriteriaType.Queue AndAlso Cr(frd).Mark = "=" Then SetQueueSearchOption(QueueList, Cr(frd))
            If Cr(frd).Type = dsMACriteriaType.Keyword AndAlso Cr(frd).Mark = "=" Then SetKeywordSearchOption(KeywordList, Cr(frd))
        Next
        'ディレクトリが指定されているかのチェック
        For frd = 0 To UBound(Cr)
            ' An album ID or album name criterion narrows Dir to that one folder and sets fd_temp.
            ' If both appear, the later one in Cr decides Dir; a folder that does not exist ends
            ' the search at once.
            If Cr(frd).Type = dsMACriteriaType.AlbumID AndAlso Cr(frd).Mark = "=" Then
                'アルバムIDが指定されている
                If Directory.Exists(LibraryPath & Path.DirectorySeparatorChar.ToString & Cr(frd).Value) Then
                    'ディレクトリが存在する
                    Dir = {LibraryPath & Path.DirectorySeparatorChar.ToString & Cr(frd).Value}
                    fd_temp = True
                Else
                    'ディレクトリが存在しない
                    c_dsFileInfo = Nothing
                    Return False
                End If
            End If
            If Cr(frd).Type = dsMACriteriaType.AlbumName AndAlso Cr(frd).Mark = "=" Then
                'アルバム名が指定されている
                If Directory.Exists(LibraryPath & Path.DirectorySeparatorChar.ToString & Cr(frd).sOption1) Then
                    'ディレクトリが存在する
                    Dir = {LibraryPath & Path.DirectorySeparatorChar.ToString & Cr(frd).sOption1}
                    fd_temp = True
                Else
                    'ディレクトリが存在しない
                    c_dsFileInfo = Nothing
                    Return False
                End If
            End If
            ' Among several tag equality criteria, the one with the smallest nOption1 is kept, so
            ' the smallest index is scanned. Example: counts 5 then 2 give tagindex on the second
            ' with tagcount 2; with equal counts the first stays, since the test is strictly
            ' greater.
            If Cr(frd).Type = dsMACriteriaType.Tag AndAlso Cr(frd).Mark = "=" Then
                'タグが指定されている
                If Len(Cr(frd).sOption1) Then
                    ' A tag with no resolved sOption1 has no index file to scan.
                    If tagindex = -1 Then
                        tagindex = frd
                        tagcount = Cr(frd).nOption1
                    Else
                        If tagcount > Cr(frd).nOption1 Then
                            tagindex = frd
                            tagcount = Cr(frd).nOption1
                        End If
                    End If
                Else
                    ' The literal "{無し}" value is let through without choosing an index; any other
                    ' unresolved tag value means nothing can match, so the search ends with False.
                    If Cr(frd).Value = "{無し}" Then

                    Else
                        c_dsFileInfo = Nothing
                        Return False
                    End If
                End If
            End If
            ' Queue and keyword criteria follow the same smallest-count rule, but an unresolved
            ' value always ends the search with False.
            If Cr(frd).Type = dsMACriteriaType.Queue AndAlso Cr(frd).Mark = "=" Then
                'キューが指定されている
                If Len(Cr(frd).sOption1) Then
                    If queueindex = -1 Then
                        queueindex = frd
                        queuecount = Cr(frd).nOption1
                    Else
                        If queuecount > Cr(frd).nOption1 Then
                            queueindex = frd
                            queuecount = Cr(frd).nOption1
                        End If
                    End If
                Else
                    c_dsFileInfo = Nothing
                    Return False
                End If
            End If
            If Cr(frd).Type = dsMACriteriaType.Keyword AndAlso Cr(frd).Mark = "=" Then
                'キーワードが指定されている
                If Len(Cr(frd).sOption1) Then
                    If keywordindex = -1 Then
                        keywordindex = frd
                        keywordcount = Cr(frd).nOption1
                    Else
                        If keywordcount > Cr(frd).nOption1 Then
                            keywordindex = frd
                            keywordcount = Cr(frd).nOption1
                        End If
                    End If
                Else
                    c_dsFileInfo = Nothing
                    Return False
                End If
            End If
        Next
        ' Only one index drives the scan: tag wins over queue, and queue over keyword. The other
        ' criteria are still enforced through isMatching on each candidate.
        If tagindex <> -1 Then
            Dim TagCatalog As New XmlDocument
            TagCatalog.XmlResolver = Nothing
            Dim nod As XmlNode
            Dim linknod As XmlNode
            Dim hitfile As String
            Dim hash As String
            Dim linknod2 As XmlNode
            ' The index file must exist under IndexPath\tag; Load raises otherwise and the
            ' exception leaves this method.
            TagCatalog.Load(IndexPath & Path.DirectorySeparatorChar.ToString & "tag" & Path.DirectorySeparatorChar.ToString & Cr(tagindex).sOption1 & ".xif")
            ' Entries are expected to be grouped by album. BasePath starts empty, so the first
            ' entry always loads a catalog, and later entries reload it only when AlbumID changes
            ' (lFlag False). Example: AlbumIDs A, A, B load A's catalog once and B's once.
            For Each nod In TagCatalog("root").GetElementsByTagName("file")
                pFlag = False
                If BasePath <> LibraryPath & Path.DirectorySeparatorChar.ToString & nod.Attributes.GetNamedItem("AlbumID").Value Then
                    BasePath = LibraryPath & Path.DirectorySeparatorChar.ToString & nod.Attributes.GetNamedItem("AlbumID").Value
                    lFlag = False
                Else
                    lFlag = True
                End If
                ' With an album restriction, only entries whose folder equals Dir(0) are kept.
                If fd_temp Then
                    If Dir(0) = BasePath Then
                        pFlag = True
                    Else
                        pFlag = False
                    End If
                Else
                    pFlag = True
                End If
                ' An entry whose album folder is gone is skipped; xDoc keeps the earlier catalog,
                ' but pFlag False keeps it from being searched.
                If Not Directory.Exists(BasePath) Then pFlag = False
                If pFlag Then
                    If Not lFlag Then
                        xDoc = New XmlDocument
                        xDoc.XmlResolver = Nothing
                        xDoc.Load(BasePath & Path.DirectorySeparatorChar.ToString & "catalog.xif")
                    End If
                    ' The catalog is scanned linearly for the file whose Name equals the index
                    ' entry's FileName; only the first such file is used.
                    For Each xNod In xDoc("root").GetElementsByTagName("file")
                        If xNod.Attributes.GetNamedItem("Name").Value = nod.Attributes.GetNamedItem("FileName").Value Then
                            ' While suspended, the match is skipped and the loop moves on to the
                            ' next index entry.
                            If c_Suspend Then GoTo FileSearchTagEnd
                            ' Every criterion must match; the inner loop stops at the first
                            ' failure, and iFlag holds the outcome.
                            Buf = ProjectEdit.GetFileInfo(LibraryPath, AlbumList, BasePath, xNod, False)
                            For frd = 0 To UBound(Cr)
                                iFlag = isMatching(Buf, Cr(frd))
                                If Not iFlag Then Exit For
                            Next
                            ' A failed match leaves the catalog loop, so the entry is dropped just
                            ' as the jump below would drop it after a hit.
                            If Not iFlag Then Exit For
                            ' The upper bound grows by 2048 when full. Example: at Ind 2049 with
                            ' bound 2048, the array is re-dimensioned to bound 4096, keeping its
                            ' contents.
                            If Ind > UBound(c_dsFileInfo) Then
                                ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                            End If
                            Me.c_dsFileInfo(Ind) = Buf
                            Ind = Ind + 1
                            GoTo FileSearchTagEnd
                        End If
                    Next
                End If
FileSearchTagEnd:
            Next
            ' Link entries are handled after all file entries. They are not limited by the album
            ' restriction, only by Cr, and each needs its link catalog file to exist.
            For Each nod In TagCatalog("root").GetElementsByTagName("link")
                pFlag = False
                ' The Hash both locates the link catalog and picks the one "link" element inside
                ' it that this entry refers to.
                hash = nod.Attributes.GetNamedItem("Hash").Value
                hitfile = ProjectEdit.GetLinkHashPath(LinkPath, hash)
                If Not File.Exists(hitfile) Then
                    pFlag = False
                Else
                    pFlag = True
                End If
                If pFlag Then
                    'hitFileは既存
                    xDoc = New XmlDocument
                    xDoc.XmlResolver = Nothing
                    xDoc.Load(hitfile)
                    For Each linknod In xDoc("root").GetElementsByTagName("link")
                        If linknod.Attributes.GetNamedItem("Hash").Value = hash Then
                            If c_Suspend Then GoTo FileSearchTagLinkEnd
                            ' Each "file" child whose Path exists becomes a candidate, so one link
                            ' entry can add several records.
                            For Each linknod2 In linknod.ChildNodes
                                Select Case linknod2.Name
                                    Case "file"
                                        If File.Exists(linknod2.Attributes.GetNamedItem("Path").Value) Then
                                            Buf = ProjectEdit.GetLinkFileInfo(linknod, linknod2)
                                            For frd = 0 To UBound(Cr)
                                                iFlag = isMatching(Buf, Cr(frd))
                                                If Not iFlag Then Exit For
                                            Next
                                            If iFlag Then
                                                If Ind > UBound(c_dsFileInfo) Then
                                                    ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                                                End If
                                                Me.c_dsFileInfo(Ind) = Buf
                                                Ind = Ind + 1
                                            End If
                                        End If
                                End Select
                            Next
                            ' Only the first link element with the matching Hash is used.
                            GoTo FileSearchTagLinkEnd
                        End If
                    Next
FileSearchTagLinkEnd:
                End If
            Next
        Else
            ' Same two-pass scan as the tag branch, driven by the queue index.
            If queueindex <> -1 Then
                Dim QueueCatalog As New XmlDocument
                QueueCatalog.XmlResolver = Nothing
                Dim nod As XmlNode
                Dim linknod As XmlNode
                Dim hitfile As String
                Dim hash As String
                Dim linknod2 As XmlNode
                ' The file must exist under IndexPath\queue.
                QueueCatalog.Load(IndexPath & Path.DirectorySeparatorChar.ToString & "queue" & Path.DirectorySeparatorChar.ToString & Cr(queueindex).sOption1 & ".xif")
                For Each nod In QueueCatalog("root").GetElementsByTagName("file")
                    pFlag = False
                    If BasePath <> LibraryPath & Path.DirectorySeparatorChar.ToString & nod.Attributes.GetNamedItem("AlbumID").Value Then
                        BasePath = LibraryPath & Path.DirectorySeparatorChar.ToString & nod.Attributes.GetNamedItem("AlbumID").Value
                        lFlag = False
                    Else
                        lFlag = True
                    End If
                    If fd_temp Then
                        If Dir(0) = BasePath Then
                            pFlag = True
                        Else
                            pFlag = False
                        End If
                    Else
                        pFlag = True
                    End If
                    If Not Directory.Exists(BasePath) Then pFlag = False
                    If pFlag Then
                        If Not lFlag Then
                            xDoc = New XmlDocument
                            xDoc.XmlResolver = Nothing
                            xDoc.Load(BasePath & Path.DirectorySeparatorChar.ToString & "catalog.xif")
                        End If
                        For Each xNod In xDoc("root").GetElementsByTagName("file")
                            If xNod.Attributes.GetNamedItem("Name").Value = nod.Attributes.GetNamedItem("FileName").Value Then
                                If c_Suspend Then GoTo FileSearchQueueEnd
                                Buf = ProjectEdit.GetFileInfo(LibraryPath, AlbumList, BasePath, xNod, False)
                                For frd = 0 To UBound(Cr)
                                    iFlag = isMatching(Buf, Cr(frd))
                                    If Not iFlag Then Exit For
                                Next
                                If Not iFlag Then Exit For
                                If Ind > UBound(c_dsFileInfo) Then
                                    ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                                End If
                                Me.c_dsFileInfo(Ind) = Buf
                                Ind = Ind + 1
                                GoTo FileSearchQueueEnd
                            End If
                        Next
                    End If
FileSearchQueueEnd:
                Next
                For Each nod In QueueCatalog("root").GetElementsByTagName("link")
                    pFlag = False
                    hash = nod.Attributes.GetNamedItem("Hash").Value
                    hitfile = ProjectEdit.GetLinkHashPath(LinkPath, hash)
                    If Not File.Exists(hitfile) Then
                        pFlag = False
                    Else
                        pFlag = True
                    End If
                    If pFlag Then
                        'hitFileは既存
                        xDoc = New XmlDocument
                        xDoc.XmlResolver = Nothing
                        xDoc.Load(hitfile)
                        For Each linknod In xDoc("root").GetElementsByTagName("link")
                            If linknod.Attributes.GetNamedItem("Hash").Value = hash Then
                                If c_Suspend Then GoTo FileSearchQueueLinkEnd
                                For Each linknod2 In linknod.ChildNodes
                                    Select Case linknod2.Name
                                        Case "file"
                                            If File.Exists(linknod2.Attributes.GetNamedItem("Path").Value) Then
                                                Buf = ProjectEdit.GetLinkFileInfo(linknod, linknod2)
                                                For frd = 0 To UBound(Cr)
                                                    iFlag = isMatching(Buf, Cr(frd))
                                                    If Not iFlag Then Exit For
                                                Next
                                                If iFlag Then
                                                    If Ind > UBound(c_dsFileInfo) Then
                                                        ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                                                    End If
                                                    Me.c_dsFileInfo(Ind) = Buf
                                                    Ind = Ind + 1
                                                End If
                                            End If
                                    End Select
                                Next
                                GoTo FileSearchQueueLinkEnd
                            End If
                        Next
FileSearchQueueLinkEnd:
                    End If
                Next
            Else
                ' The keyword branch scans only "file" entries; links in a keyword index are not
                ' read here.
                If keywordindex <> -1 Then
                    Dim KeywordCatalog As New XmlDocument
                    KeywordCatalog.XmlResolver = Nothing
                    Dim nod As XmlNode
                    ' The file must exist under IndexPath\keyword.
                    KeywordCatalog.Load(IndexPath & Path.DirectorySeparatorChar.ToString & "keyword" & Path.DirectorySeparatorChar.ToString & Cr(keywordindex).sOption1 & ".xif")
                    For Each nod In KeywordCatalog("root").GetElementsByTagName("file")
                        pFlag = False
                        If BasePath <> LibraryPath & Path.DirectorySeparatorChar.ToString & nod.Attributes.GetNamedItem("AlbumID").Value Then
                            BasePath = LibraryPath & Path.DirectorySeparatorChar.ToString & nod.Attributes.GetNamedItem("AlbumID").Value
                            lFlag = False
                        Else
                            lFlag = True
                        End If
                        If fd_temp Then
                            If Dir(0) = BasePath Then
                                pFlag = True
                            Else
                                pFlag = False
                            End If
                        Else
                            pFlag = True
                        End If
                        If Not Directory.Exists(BasePath) Then pFlag = False
                        If pFlag Then
                            If Not lFlag Then
                                xDoc = New XmlDocument
                                xDoc.XmlResolver = Nothing
                                xDoc.Load(BasePath & Path.DirectorySeparatorChar.ToString & "catalog.xif")
                            End If
                            For Each xNod In xDoc("root").GetElementsByTagName("file")
                                If xNod.Attributes.GetNamedItem("Name").Value = nod.Attributes.GetNamedItem("FileName").Value Then
                                    If c_Suspend Then GoTo FileSearchKeywordEnd
                                    Buf = ProjectEdit.GetFileInfo(LibraryPath, AlbumList, BasePath, xNod, False)
                                    For frd = 0 To UBound(Cr)
                                        iFlag = isMatching(Buf, Cr(frd))
                                        If Not iFlag Then Exit For
                                    Next
                                    If Not iFlag Then Exit For
                                    If Ind > UBound(c_dsFileInfo) Then
                                        ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                                    End If
                                    Me.c_dsFileInfo(Ind) = Buf
                                    Ind = Ind + 1
                                    GoTo FileSearchKeywordEnd
                                End If
                            Next
                        End If
FileSearchKeywordEnd:
                    Next
                Else
                    '魔法の範囲]
                    'SearchThreadクラスを作成し、格納していく。
                    Call ResultListClear()
                    ' Full-scan path: one SearchThread per folder in Dir. Results go into
                    ' c_ResultList instead of the growing array.
                    Dim ThreadList As New List(Of SearchThread)
                    Dim DataCount As Integer = 0
                    Dim AllCount As Integer = 0
                    Dim AlbumCount As Integer = Dir.Length
                    Dim sth As SearchThread
                    Dim th As SearchThread
                    Dim sp As SplashForm
                    ' The splash is used only when Dir was not narrowed to one album; the owner
                    ' form is disabled while it shows.
                    If fd_temp Then
                    Else
                        sp = New SplashForm
                        sp.Text = "ファイル検索中( 1 / 2 )"
                        sp.Msg = "カタログ読込中( " & Svr & " / " & AlbumCount & " )"
                        sp.prgMaximum = AlbumCount
                        owner.Enabled = False
                        sp.Show(owner)
                    End If
                    Svr = 0
                    If fd_temp Then
                    Else
                        sp.prgValue = 0
                    End If
                    ' With sw False, each catalog loads synchronously inside Init, so CatalogCount
                    ' is already final when it is added to AllCount.
                    Dim sw As Boolean = False
                    If sw Then
                        If fd_temp Then
                        Else
                            sp.Msg = "カタログをバッファに展開中・・・"
                        End If
                        For Each tmpsvr In Dir
                            BasePath = tmpsvr
                            th = New SearchThread
                            th.Base = Me
                            th.Dir = BasePath
                            th.Init(sw)
                            ThreadList.Add(th)
                        Next
                        For frd = 0 To ThreadList.Count - 1
                            sth = ThreadList(frd)
                            sth.CatalogLoadJoin()
                            AllCount += sth.CatalogCount
                            If fd_temp Then
                            Else
                                Application.DoEvents()
                                Svr += 1
                                sp.PerformStep()
                                sp.Msg = "カタログ読込中( " & Svr & " / " & AlbumCount & " ) ( ----- / " & Format(AllCount, "#,##0") & " )"
                                If Not sp.Visible Then
                                    c_dsFileInfo = Nothing
                                    Return False
                                End If
                            End If
                        Next
                    Else

                        ' Phase 1 loads every catalog and sums CatalogCount for the progress text.
                        ' Closing the splash, detected through Visible, cancels the search with
                        ' Nothing and False.
                        For Each tmpsvr In Dir
                            BasePath = tmpsvr
                            sth = New SearchThread
                            sth.Base = Me
                            sth.Dir = BasePath
                            sth.Init(sw)
                            AllCount += sth.CatalogCount   'ASyncがFalseの時は正しい値が入っている。
                            ThreadList.Add(sth)
                            If fd_temp Then
                            Else
                                Application.DoEvents()
                                Svr += 1
                                sp.PerformStep()
                                sp.Msg = "カタログ読込中( " & Svr & " / " & AlbumCount & " ) ( ----- / " & Format(AllCount, "#,##0") & " )"
                                If Not sp.Visible Then
                                    owner.Enabled = True
                                    c_dsFileInfo = Nothing
                                    Return False
                                End If
                            End If
                        Next
                    End If
                    ' Phase 2 filters each loaded catalog in folder order, reusing the splash with
                    ' the progress reset.
                    Svr = 0
                    If fd_temp Then
                    Else
                        sp.Text = "ファイル検索中( 2 / 2 )"
                        sp.prgValue = 0
                    End If
                    For Each th In ThreadList
                        th.Find()
                        ' DataCount is the number of hits from that folder; the running total is
                        ' shown against AllCount.
                        DataCount += th.DataCount
                        If fd_temp Then
                        Else
                            Application.DoEvents()
                            Svr += 1
                            sp.PerformStep()
                            sp.Msg = "フィルタ適用中( " & Svr & " / " & AlbumCount & " ) ( " & Format(DataCount, "#,##0") & " / " & Format(AllCount, "#,##0") & " )"
                            If Not sp.Visible Then
                                owner.Enabled = True
                                c_dsFileInfo = Nothing
                                Return False
                            End If
                        End If
                    Next
                    ' Re-enables and refocuses the owner, because the splash left it disabled.
                    If fd_temp Then
                    Else
                        owner.Enabled = True
                        sp.Close()
                        sp.Dispose()
                        sp = Nothing
                        owner.Select()
                        owner.Activate()
                    End If
                    '魔法の範囲終[
                    ThreadList.Clear()
                    ' This path returns here and never reaches the trim below; the array is
                    ' exactly the collected hits.
                    If c_ResultList.Count = 0 Then
                        c_dsFileInfo = Nothing
                        Return False
                    Else
                        c_dsFileInfo = c_ResultList.ToArray
                        Return True
                    End If
                End If
            End If
        End If
        'c_dsFileinfoの要素を縮小する
        If Ind Then
            ' Trims the array to the filled slots: Ind 3 gives bounds 0..2. With no hits, the
            ' result is Nothing and the method returns False.
            ReDim Preserve c_dsFileInfo(Ind - 1)
        Else
            c_dsFileInfo = Nothing
        End If
        If IsNothing(c_dsFileInfo) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Lists every file entry of every album folder under LibraryPath, with no criteria applied,
    ''' and stamps each record with its album ID and name. Each subfolder must contain catalog.xif,
    ''' because a failed Load is not caught.
    ''' </summary>
    Public Function SearchLibraryForAllFile(Optional ByVal UseDoEvents As Boolean = False) As Boolean
        Dim AlbumDir As String
        Dim AlbumID As String
        Dim AlbumName As String
        Dim xDoc As XmlDocument
        Dim xNod As XmlNode
        Dim buf As csFileInfo
        Dim result_list As New List(Of csFileInfo)
        For Each AlbumDir In Directory.GetDirectories(LibraryPath)
            xDoc = New XmlDocument
            xDoc.XmlResolver = Nothing
            xDoc.Load(AlbumDir + Path.DirectorySeparatorChar.ToString + "catalog.xif")
            ' The album ID is the last path segment: for "lib\A001" it is "A001".
            AlbumID = Mid(AlbumDir, InStrRev(AlbumDir, Path.DirectorySeparatorChar.ToString) + 1)
            AlbumName = ProjectEdit.GetAlbumName(LibraryPath, AlbumList, AlbumDir)
            For Each xNod In xDoc("root").GetElementsByTagName("file")
                ' When asked, pumps UI messages per file so a caller on the UI thread stays
                ' responsive and can set Suspend.
                If UseDoEvents Then Application.DoEvents()
                ' Suspend skips the rest of the current album; later albums are still loaded but
                ' add nothing.
                If c_Suspend Then GoTo FileSearchFilesEnd
                buf = ProjectEdit.GetFileInfo(LibraryPath, AlbumList, AlbumDir, xNod, True)
                buf.AlbumId = AlbumID
                buf.AlbumName = AlbumName
                result_list.Add(buf)
            Next
FileSearchFilesEnd:
        Next
        'c_dsFileinfoの要素を縮小する
        If result_list.Count Then
            ' Leaves c_dsFileInfo unchanged when the library holds no files; the method returns
            ' False.
            c_dsFileInfo = result_list.ToArray
        Else
            c_dsFileInfo = Nothing
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Makes one record per album that has a name, is LibraryVisible and has an existing folder
    ''' under LibraryPath. The record carries a key picture for display. An empty AlbumList clears
    ''' the result and returns False.
    ''' </summary>
    Public Function SearchAlbum(Optional ByVal [Async] As Boolean = True) As Boolean
        Dim keyitem As csListInfo
        Dim OneFileInfo As csFileInfo
        Dim result_list As New List(Of csFileInfo)
        Dim buf As String
        Dim keyinfo As New List(Of csListInfo)
        Dim firs As Integer
        If AlbumList.Count = 0 Then c_dsFileInfo = Nothing : Return False
        For firs = 0 To AlbumList.Count - 1
            If Len(AlbumList(firs).AlbumName) Then
                If AlbumList(firs).LibraryVisible Then
                    If Directory.Exists(LibraryPath & Path.DirectorySeparatorChar.ToString & AlbumList(firs).DirectoryName) Then
                        'ITEM_FOLDER_PATH	フォルダのフルパス
                        'ITEM_FILE_NAME	    ファイル名
                        OneFileInfo = New csFileInfo
                        ' The record reuses AlbumId and AlbumName for the folder name and the
                        ' display name.
                        OneFileInfo.InfoType = csFileInfoType.Album
                        OneFileInfo.AlbumId = AlbumList(firs).DirectoryName
                        OneFileInfo.AlbumName = AlbumList(firs).AlbumName
                        buf = ""
                        ' A stored KeyPicture is used only while that file still exists in the
                        ' album folder.
                        If Len(AlbumList(firs).KeyPicture) Then
                            If File.Exists(LibraryPath & Path.DirectorySeparatorChar.ToString & AlbumList(firs).DirectoryName & Path.DirectorySeparatorChar.ToString & AlbumList(firs).KeyPicture) Then
                                buf = AlbumList(firs).KeyPicture
                                OneFileInfo.FolderPath = LibraryPath & Path.DirectorySeparatorChar.ToString & AlbumList(firs).DirectoryName
                                OneFileInfo.FileName = buf
                            End If
                        End If
                        If Len(buf) = 0 Then
                            'KeyPictureを設定していない場合、見つかったファイルをKeyPictureとする。
                            For Each SubDirectory As String In Directory.GetFiles(LibraryPath & Path.DirectorySeparatorChar.ToString & AlbumList(firs).DirectoryName)
                                ' Falls back to the first file in the folder that passes
                                ' CheckFile, and remembers it in keyinfo so the album gets it as
                                ' its KeyPicture.
                                buf = SubDirectory
                                If CheckFile(buf, False) Then
                                    ' GetFiles returns full paths, so the path is normally split
                                    ' at the last separator into folder and file name.
                                    If InStr(buf, Path.DirectorySeparatorChar.ToString) Then
                                        OneFileInfo.FolderPath = Mid(buf, 1, InStrRev(buf, Path.DirectorySeparatorChar.ToString) - 1)
                                        OneFileInfo.FileName = Mid(buf, InStrRev(buf, Path.DirectorySeparatorChar.ToString) + 1)
                                    Else
                                        OneFileInfo.FolderPath = AlbumList(firs).DirectoryName
                                        OneFileInfo.FileName = buf
                                    End If
                                    keyitem = New csListInfo
                                    keyitem.Index = firs
                                    keyitem.Value = OneFileInfo.FileName
                                    keyinfo.Add(keyitem)
                                    Exit For
                                End If
                            Next
                        End If
                        ' If no file qualified, FolderPath and FileName stay unset, but the album
                        ' is still listed.
                        OneFileInfo.Tag = New List(Of TagInfo)
                        OneFileInfo.Exif = New List(Of ExifInfo)
                        result_list.Add(OneFileInfo)
                    End If
                End If
            Else
            End If
        Next
        'アルバムのキーピクチャをすでに設定している場合は、上書きをスキップする。
        If keyinfo.Count Then
            ' Each change is written back by reading the element, setting KeyPicture and assigning
            ' it to the same index, so the list holds the new value. Only albums whose stored
            ' picture was empty or missing reach this point.
            Dim AlbumDataInfo As AlbumInfo
            For firs = 0 To keyinfo.Count - 1
                AlbumDataInfo = AlbumList(keyinfo(firs).Index)
                AlbumDataInfo.KeyPicture = keyinfo(firs).Value
                AlbumList(keyinfo(firs).Index) = AlbumDataInfo
            Next
        End If
        ' An empty result clears c_dsFileInfo and returns False.
        If result_list.Count = 0 Then
            c_dsFileInfo = Nothing
            Return False
        Else
            c_dsFileInfo = result_list.ToArray
            Return True
        End If
    End Function
    ''' <summary>
    ''' Makes one record per tag after index 0 that has a nonzero Count and is LibraryVisible, with
    ''' TagID as AlbumId. A key picture comes from KeyPicture, else the first file entry in the
    ''' tag's index, else the first link entry's linked files.
    ''' </summary>
    Public Function SearchTag() As Boolean
        Dim i As Integer
        Dim Ind As Integer
        Dim OneFileInfo As csFileInfo
        Dim str As String
        Dim xDoc As XmlDocument

        ' With one tag or none, this returns False and leaves c_dsFileInfo as it was.
        If TagList.Count <= 1 Then Return False
        Ind = 0
        ReDim c_dsFileInfo(2048)
        For i = 1 To TagList.Count - 1

            If TagList(i).Count Then
                If TagList(i).LibraryVisible Then
                    'ITEM_FOLDER_PATH	フォルダのフルパス
                    'ITEM_FILE_NAME	    ファイル名
                    OneFileInfo = New csFileInfo
                    OneFileInfo.InfoType = csFileInfoType.Tag
                    OneFileInfo.AlbumId = TagList(i).TagID
                    OneFileInfo.AlbumName = TagList(i).TagName
                    OneFileInfo.FolderPath = ""
                    OneFileInfo.FileName = ""
                    str = ""
                    ' KeyPicture is a full path here, split at the last separator. Example:
                    ' "D:\pics\a.jpg" gives "D:\pics" and "a.jpg".
                    If Len(TagList(i).KeyPicture) Then
                        If File.Exists(TagList(i).KeyPicture) Then
                            str = TagList(i).KeyPicture
                            OneFileInfo.FolderPath = Mid(str, 1, InStrRev(str, Path.DirectorySeparatorChar.ToString) - 1)
                            OneFileInfo.FileName = Mid(str, InStrRev(str, Path.DirectorySeparatorChar.ToString) + 1)
                        End If
                    End If
                    ' Only the first "file" entry of the tag index is taken, resolved against
                    ' LibraryPath with its AlbumID; its existence is not checked.
                    If Len(str) = 0 Then
                        If File.Exists(IndexPath & Path.DirectorySeparatorChar.ToString & "tag" & Path.DirectorySeparatorChar.ToString & TagList(i).TagID & ".xif") Then
                            xDoc = New XmlDocument
                            xDoc.XmlResolver = Nothing
                            xDoc.Load(IndexPath & Path.DirectorySeparatorChar.ToString & "tag" & Path.DirectorySeparatorChar.ToString & TagList(i).TagID & ".xif")
                            For Each xnod As XmlNode In xDoc("root").GetElementsByTagName("file")
                                OneFileInfo.FolderPath = LibraryPath & Path.DirectorySeparatorChar.ToString & xnod.Attributes.GetNamedItem("AlbumID").Value
                                OneFileInfo.FileName = xnod.Attributes.GetNamedItem("FileName").Value
                                str = OneFileInfo.FolderPath & Path.DirectorySeparatorChar.ToString & OneFileInfo.FileName
                                Exit For
                            Next
                            ' With no file entry, only the first link entry of the index is tried,
                            ' and within its link catalog only the first "link" element is read.
                            If Len(str) = 0 Then
                                For Each lnk As XmlNode In xDoc("root").GetElementsByTagName("link")
                                    Dim hashattribute As String = lnk.Attributes.GetNamedItem("Hash").Value
                                    Dim hitfile As String = ProjectEdit.GetLinkHashPath(LinkPath, hashattribute)
                                    Dim pflag As Boolean
                                    If Not File.Exists(hitfile) Then
                                        pflag = False
                                    Else
                                        pflag = True
                                    End If
                                    If pflag Then
                                        'hitFileは既存
                                        Dim linkcatalog As New XmlDocument
                                        linkcatalog.XmlResolver = Nothing
                                        linkcatalog.Load(hitfile)
                                        For Each linknod As XmlNode In linkcatalog("root").GetElementsByTagName("link")
                                            For Each linknod2 As XmlNode In linknod.ChildNodes
                                                Select Case linknod2.Name
                                                    Case "tag"
                                                        ' That link element must carry a "tag" child whose
                                                        ' text equals the tag name; its first "file" child
                                                        ' with an existing Path becomes the picture.
                                                        If linknod2.InnerText = TagList(i).TagName Then
                                                            For Each linknod3 As XmlNode In linknod.ChildNodes
                                                                Select Case linknod3.Name
                                                                    Case "file"
                                                                        If File.Exists(linknod3.Attributes.GetNamedItem("Path").Value) Then
                                                                            str = linknod3.Attributes.GetNamedItem("Path").Value
                                                                            OneFileInfo.FolderPath = Mid(str, 1, InStrRev(str, Path.DirectorySeparatorChar.ToString) - 1)
                                                                            OneFileInfo.FileName = Mid(str, InStrRev(str, Path.DirectorySeparatorChar.ToString) + 1)
                                                                            GoTo SearchTagEnd
                                                                        End If
                                                                End Select
                                                            Next
                                                        End If
                                                End Select
SearchTagEnd:
                                                If Len(str) Then
                                                    GoTo SearchTagEndEvent
                                                End If
                                            Next
                                            ' Ends the scan after the first link element whether
                                            ' or not a picture was found.
                                            Exit For
                                        Next
SearchTagEndEvent:
                                    End If
                                    Exit For
                                Next
                            End If
                        End If
                    End If
                    OneFileInfo.Tag = New List(Of TagInfo)
                    OneFileInfo.Exif = New List(Of ExifInfo)
                    ' Same grow-by-2048 step as the other array-based searches.
                    If Ind > UBound(c_dsFileInfo) Then
                        ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                    End If
                    c_dsFileInfo(Ind) = OneFileInfo
                    Ind = Ind + 1
                End If
            End If
        Next
        'c_dsFileinfoの要素を縮小する
        If Ind Then
            ReDim Preserve c_dsFileInfo(Ind - 1)
        Else
            c_dsFileInfo = Nothing
        End If
        If IsNothing(c_dsFileInfo) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Makes one record per LibraryVisible queue, starting at index 0, with QueueID as AlbumId and
    ''' records typed as Tag. Only a KeyPicture that exists supplies a picture; otherwise folder and
    ''' file are empty strings.
    ''' </summary>
    Public Function SearchQueue() As Boolean
        Dim i As Integer
        Dim Ind As Integer
        Dim OneFileInfo As csFileInfo
        Dim str As String
        ' An empty QueueList returns False without touching c_dsFileInfo.
        If QueueList.Count <= 0 Then Return False
        Ind = 0
        ReDim c_dsFileInfo(2048)
        For i = 0 To QueueList.Count - 1
            If QueueList(i).LibraryVisible Then
                'ITEM_FOLDER_PATH	フォルダのフルパス
                'ITEM_FILE_NAME	    ファイル名
                OneFileInfo = New csFileInfo
                OneFileInfo.InfoType = csFileInfoType.Tag
                OneFileInfo.AlbumId = QueueList(i).QueueID
                OneFileInfo.AlbumName = QueueList(i).QueueName
                OneFileInfo.FolderPath = ""
                OneFileInfo.FileName = ""
                str = ""
                If Len(QueueList(i).KeyPicture) Then
                    If File.Exists(QueueList(i).KeyPicture) Then
                        str = QueueList(i).KeyPicture
                        OneFileInfo.FolderPath = Mid(str, 1, InStrRev(str, Path.DirectorySeparatorChar.ToString) - 1)
                        OneFileInfo.FileName = Mid(str, InStrRev(str, Path.DirectorySeparatorChar.ToString) + 1)
                    End If
                End If
                OneFileInfo.Tag = New List(Of TagInfo)
                OneFileInfo.Exif = New List(Of ExifInfo)
                If Ind > UBound(c_dsFileInfo) Then
                    ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                End If
                c_dsFileInfo(Ind) = OneFileInfo
                Ind = Ind + 1
            End If
        Next
        'c_dsFileinfoの要素を縮小する
        If Ind Then
            ReDim Preserve c_dsFileInfo(Ind - 1)
        Else
            c_dsFileInfo = Nothing
        End If
        If IsNothing(c_dsFileInfo) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Makes one record per keyword after index 0 that has a nonzero Count and is LibraryVisible,
    ''' with ID as AlbumId and Value as the display name.
    ''' </summary>
    Public Function SearchKeyword() As Boolean
        Dim i As Integer
        Dim Ind As Integer
        Dim OneFileInfo As csFileInfo
        Dim str As String
        Dim xDoc As XmlDocument
        ' An empty list returns False without touching c_dsFileInfo; a list of one yields no
        ' records and clears it.
        If KeywordList.Count = 0 Then Return False
        Ind = 0
        ReDim c_dsFileInfo(2048)
        For i = 1 To KeywordList.Count - 1
            If KeywordList(i).Count Then
                If KeywordList(i).LibraryVisible Then
                    OneFileInfo = New csFileInfo
                    OneFileInfo.InfoType = csFileInfoType.Keyword
                    OneFileInfo.AlbumId = KeywordList(i).ID
                    OneFileInfo.AlbumName = KeywordList(i).Value
                    str = ""
                    If Len(KeywordList(i).KeyPicture) Then
                        If File.Exists(KeywordList(i).KeyPicture) Then
                            str = KeywordList(i).KeyPicture
                            OneFileInfo.FolderPath = Mid(str, 1, InStrRev(str, Path.DirectorySeparatorChar.ToString) - 1)
                            OneFileInfo.FileName = Mid(str, InStrRev(str, Path.DirectorySeparatorChar.ToString) + 1)
                        End If
                    End If
                    ' Without a usable KeyPicture, the keyword index is loaded without an
                    ' existence check, so it must be present; its first file entry supplies the
                    ' picture.
                    If Len(str) = 0 Then
                        xDoc = New XmlDocument
                        xDoc.XmlResolver = Nothing
                        xDoc.Load(IndexPath & Path.DirectorySeparatorChar.ToString & "keyword" & Path.DirectorySeparatorChar.ToString & KeywordList(i).ID & ".xif")
                        For Each xnod As XmlNode In xDoc("root").GetElementsByTagName("file")
                            OneFileInfo.FolderPath = LibraryPath & Path.DirectorySeparatorChar.ToString & xnod.Attributes.GetNamedItem("AlbumID").Value
                            OneFileInfo.FileName = xnod.Attributes.GetNamedItem("FileName").Value
                            Exit For
                        Next
                    End If
                    OneFileInfo.Tag = New List(Of TagInfo)
                    OneFileInfo.Exif = New List(Of ExifInfo)
                    If Ind > UBound(c_dsFileInfo) Then
                        ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                    End If
                    c_dsFileInfo(Ind) = OneFileInfo
                    Ind = Ind + 1
                End If
            End If
        Next
        'c_dsFileinfoの要素を縮小する
        If Ind Then
            ReDim Preserve c_dsFileInfo(Ind - 1)
        Else
            c_dsFileInfo = Nothing
        End If
        If IsNothing(c_dsFileInfo) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Lists the files of the plain folder Dir(0), keeping a per-folder catalog file
    ''' "xbCatalog.xdcf" that holds name, hash, size and image dimensions. When that catalog exists,
    ''' records come from it; otherwise it is built first. Any exception inside the Try ends the
    ''' listing with whatever was collected.
    ''' </summary>
    Public Function SearchExplorer(Optional ByVal [Async] As Boolean = True, Optional ByVal isImageOnly As Boolean = True) As Boolean
        Dim result_list As New List(Of csFileInfo)
        Dim tf As csFileInfo
        ' Any other FindType adds nothing, so the method returns False and c_dsFileInfo keeps its
        ' previous value.
        Select Case FindType
            Case xbFindType.Explorer, xbFindType.WinDrive, xbFindType.WinFolder
                Try
                    Dim temppath As String
                    ' Avoids a doubled separator: both "C:\x\" and "C:\x" give
                    ' "C:\x\xbCatalog.xdcf".
                    If Right(Dir(0), 1) = Path.DirectorySeparatorChar.ToString Then
                        temppath = Dir(0) & "xbCatalog.xdcf"
                    Else
                        temppath = Dir(0) & Path.DirectorySeparatorChar.ToString & "xbCatalog.xdcf"
                    End If
                    'カタログの準備
                    Dim fns As New List(Of String)
                    ' Only files that pass CheckFile are candidates, and this list also decides
                    ' which catalog entries are shown.
                    For Each fn As String In Directory.GetFiles(Dir(0))
                        If CheckFile(fn, False) Then fns.Add(fn)
                    Next
                    If File.Exists(temppath) Then
                    Else
                        'キャッシュを作成
                        Dim sp As SplashForm = Nothing
                        ' Building the catalog shows a splash owned by the first open form and
                        ' updates it per file.
                        Try
                            Dim mcnt As Integer = 0
                            Dim allcnt As Integer = fns.Count
                            sp = New SplashForm()
                            sp.prgValue = mcnt
                            sp.prgMaximum = allcnt
                            sp.Text = "カタログ作成中"
                            sp.Show(Application.OpenForms(0))
                            sp.Activate()
                            sp.Msg = "カタログ作成中・・・"
                            For Each fn As String In fns
                                mcnt += 1
                                sp.PerformStep()
                                sp.Msg = "カタログ作成中・・・( " & mcnt & " / " & allcnt & " )"
                                sp.Activate()
                                ' The hash becomes the catalog's Hash attribute and later keys the
                                ' tag lookup.
                                Dim hash As String = GetFileHash(fn)
                                Dim tn As String = ProjectEdit.GetLinkThumbnailPath(LinkPath, hash)
                                Dim tnimage As Bitmap
                                Try
                                    Using fs As New FileStream(fn, FileMode.Open, FileAccess.Read)
                                        ' The file is decoded as an image to read Width and
                                        ' Height. A file that cannot be decoded throws, and the
                                        ' empty Catch below leaves it out of the catalog.
                                        tnimage = Bitmap.FromStream(fs)
                                    End Using
                                    ' For every file, the catalog is set up through CatalogEdit,
                                    ' loaded, given one new "file" element and saved again.
                                    Dim cce As CatalogEdit = New CatalogEdit(temppath)
                                    cce.Create()
                                    Dim xDoc As New XmlDocument
                                    xDoc.XmlResolver = Nothing
                                    xDoc.Load(temppath)
                                    Dim fbuf As New FileInfo(fn)
                                    Dim nNode As XmlElement = xDoc.CreateElement("file")
                                    Dim aFName As XmlAttribute = xDoc.CreateAttribute("Name")
                                    aFName.Value = System.IO.Path.GetFileName(fn)
                                    Dim aHash As XmlAttribute = xDoc.CreateAttribute("Hash")
                                    aHash.Value = hash
                                    Dim aFSize As XmlAttribute = xDoc.CreateAttribute("FileSize")
                                    aFSize.Value = fbuf.Length
                                    Dim aWid As XmlAttribute = xDoc.CreateAttribute("Width")
                                    aWid.Value = tnimage.Width
                                    Dim aHei As XmlAttribute = xDoc.CreateAttribute("Height")
                                    aHei.Value = tnimage.Height
                                    With nNode.Attributes
                                        .Append(aFName)
                                        .Append(aHash)
                                        .Append(aFSize)
                                        .Append(aWid)
                                        .Append(aHei)
                                    End With
                                    xDoc("root").AppendChild(nNode)
                                    xDoc.Save(temppath)
                                Catch ex As Exception
                                Finally
                                    ' Runs after every attempt, decoded or not, through
                                    ' ImageModules.ImageClose.
                                    ImageModules.ImageClose(tnimage)
                                End Try

                            Next
                        Catch ex As Exception
                        Finally
                            ' The splash is closed and disposed even when the loop throws.
                            sp.Close()
                            sp.Dispose()
                            sp = Nothing
                        End Try
                    End If
                    If File.Exists(temppath) Then
                        ' Records are made only for catalog entries whose full path is in the
                        ' current file list, so entries for deleted or excluded files are skipped.
                        ' Files added after the catalog was built are not listed.
                        Dim tagl As New List(Of XmlNode)
                        Dim xDoc As New XmlDocument
                        xDoc.XmlResolver = Nothing
                        xDoc.Load(temppath)
                        For Each xnod As XmlNode In xDoc("root").GetElementsByTagName("file")
                            Dim pathbuf As String
                            If Right(Dir(0), 1) = Path.DirectorySeparatorChar.ToString Then
                                pathbuf = Dir(0) & xnod.Attributes.GetNamedItem("Name").Value
                            Else
                                pathbuf = Dir(0) & Path.DirectorySeparatorChar.ToString & xnod.Attributes.GetNamedItem("Name").Value
                            End If
                            If fns.Contains(pathbuf) Then
                                tf = New csFileInfo
                                tf.InfoType = csFileInfoType.WinFile
                                tf.AlbumId = Path.GetDirectoryName(pathbuf)
                                tf.FolderPath = Mid(pathbuf, 1, InStrRev(pathbuf, Path.DirectorySeparatorChar.ToString) - 1)
                                tf.FileName = Mid(pathbuf, InStrRev(pathbuf, Path.DirectorySeparatorChar.ToString) + 1)
                                tf.KeyWord = ""
                                tf.Hash = xnod.Attributes.GetNamedItem("Hash").Value
                                tf.Tag = ProjectEdit.GetLinkHashFileTag(LinkPath, tf.Hash, tf.State, Nothing)
                                tf.Exif = New List(Of ExifInfo)
                                result_list.Add(tf)
                            End If
                        Next
                        ' Leaves the Select, so the loop below runs only when the catalog file
                        ' still does not exist.
                        Exit Select
                    End If
                    For Each fn As String In fns
                        If c_Suspend Then Exit For
                        ' With isImageOnly, each file is checked again and its tags are looked up
                        ' by hash; otherwise tags are left empty.
                        If isImageOnly Then
                            If CheckFile(fn, False) Then
                                tf = New csFileInfo
                                tf.InfoType = csFileInfoType.WinFile
                                tf.AlbumId = Path.GetDirectoryName(fn)
                                tf.FolderPath = Mid(fn, 1, InStrRev(fn, Path.DirectorySeparatorChar.ToString) - 1)
                                tf.FileName = Mid(fn, InStrRev(fn, Path.DirectorySeparatorChar.ToString) + 1)
                                tf.KeyWord = ""
                                tf.Hash = GetFileHash(fn)
                                tf.Tag = ProjectEdit.GetLinkHashFileTag(LinkPath, tf.Hash, tf.State, Nothing)
                                tf.Exif = New List(Of ExifInfo)
                                result_list.Add(tf)
                            End If
                        Else
                            tf = New csFileInfo
                            tf.InfoType = csFileInfoType.WinFile
                            tf.AlbumId = Path.GetDirectoryName(fn)
                            tf.FolderPath = Mid(fn, 1, InStrRev(fn, Path.DirectorySeparatorChar.ToString) - 1)
                            tf.FileName = Mid(fn, InStrRev(fn, Path.DirectorySeparatorChar.ToString) + 1)
                            tf.KeyWord = ""
                            tf.Hash = GetFileHash(fn)
                            tf.Tag = New List(Of TagInfo)
                            tf.Exif = New List(Of ExifInfo)
                            result_list.Add(tf)
                        End If
                    Next
                Catch ex As Exception
                End Try
        End Select
        ' No results return False and leave c_dsFileInfo as it was.
        If result_list.Count = 0 Then
            Return False
        Else
            c_dsFileInfo = result_list.ToArray
            Return True
        End If
    End Function
    ''' <summary>
    ''' Groups the trash by the first ten characters of each folder name under TrushPath\library and
    ''' makes one record per group key. The record's picture is a file from the first folder seen
    ''' with that key. With no library folder or no subfolders, the result is cleared and False is
    ''' returned.
    ''' </summary>
    Public Function SearchTrush() As Boolean
        Dim str As String
        Dim Ind As Integer
        Dim OneFileInfo As csFileInfo
        Dim tmpstr As String
        Dim filestr As String
        Dim ht As Hashtable
        str = ""
        ht = New Hashtable
        tmpstr = ""
        filestr = ""
        Dim TempStr2 As String = ""
        If Directory.Exists(TrushPath & Path.DirectorySeparatorChar.ToString & "library") = False Then
            c_dsFileInfo = Nothing
            Return False
        Else
            Ind = 0
            ReDim c_dsFileInfo(2048)
            ' Folders that share a ten-character prefix collapse into one group; later ones are
            ' skipped by the ContainsKey test.
            For Each daydir As String In Directory.GetDirectories(TrushPath & Path.DirectorySeparatorChar.ToString & "library")
                str = daydir
                tmpstr = Mid(str, InStrRev(str, Path.DirectorySeparatorChar.ToString) + 1)
                tmpstr = Mid(tmpstr, 1, 10)
                If ht.ContainsKey(tmpstr) = False Then
                    filestr = ""
                    For Each dir2 As String In Directory.GetDirectories(str)
                        TempStr2 = dir2
                        For Each filepath As String In Directory.GetFiles(TempStr2)
                            ' filestr is set before the check, so if no file in a subfolder passes
                            ' CheckFile, the last file looked at is kept. Any non-empty subfolder
                            ' therefore ends the search.
                            filestr = filepath
                            If CheckFile(filestr, False) Then
                                Exit For
                            End If
                        Next
                        If Len(filestr) Then Exit For
                    Next
                    ht.Add(tmpstr, filestr)
                End If
            Next
            If ht.Keys.Count = 0 Then
                c_dsFileInfo = Nothing
                Return False
            Else
                For Each key_str As String In ht.Keys
                    ' Hashtable enumeration order is not defined, so records do not follow folder
                    ' order.
                    str = key_str
                    OneFileInfo = New csFileInfo
                    OneFileInfo.InfoType = csFileInfoType.Trush
                    OneFileInfo.AlbumId = str
                    OneFileInfo.AlbumName = "削除日(" & str & ")"
                    tmpstr = ht(str)
                    ' Math.Max guards the empty case: with filestr "", InStrRev gives 0, the
                    ' length becomes 0 instead of -1, and FolderPath is "".
                    OneFileInfo.FolderPath = Mid(tmpstr, 1, Math.Max(InStrRev(tmpstr, Path.DirectorySeparatorChar.ToString) - 1, 0))
                    OneFileInfo.FileName = Mid(tmpstr, InStrRev(tmpstr, Path.DirectorySeparatorChar.ToString) + 1)
                    OneFileInfo.Tag = New List(Of TagInfo)
                    OneFileInfo.Exif = New List(Of ExifInfo)
                    If Ind > UBound(c_dsFileInfo) Then
                        ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                    End If
                    c_dsFileInfo(Ind) = OneFileInfo
                    Ind = Ind + 1
                Next

            End If
        End If
        If Ind Then
            ReDim Preserve c_dsFileInfo(Ind - 1)
        Else
            c_dsFileInfo = Nothing
        End If
        If IsNothing(c_dsFileInfo) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Lists the album folders inside every trash folder whose first ten characters equal TrushDay,
    ''' one record per album folder name, with a picture file as in SearchTrush. TrushPath\library
    ''' must exist, because GetDirectories raises otherwise.
    ''' </summary>
    Public Function SearchTrushSub(ByVal TrushDay As String) As Boolean
        Dim str As String
        Dim Ind As Integer
        Dim OneFileInfo As csFileInfo
        Dim tmpstr As String
        Dim filestr As String
        Dim ht As Hashtable
        str = ""
        ht = New Hashtable
        tmpstr = ""
        filestr = ""
        Dim TempStr2 As String = ""
        'ゴミ箱

        Ind = 0
        ReDim c_dsFileInfo(2048)
        For Each daydir As String In Directory.GetDirectories(TrushPath & Path.DirectorySeparatorChar.ToString & "library")
            str = daydir
            tmpstr = Mid(str, InStrRev(str, Path.DirectorySeparatorChar.ToString) + 1)
            tmpstr = Mid(tmpstr, 1, 10)
            ' Several top-level folders can share the prefix; all of them are searched.
            If tmpstr = TrushDay Then
                For Each dir2 As String In Directory.GetDirectories(str)
                    TempStr2 = dir2
                    tmpstr = Mid(TempStr2, InStrRev(TempStr2, Path.DirectorySeparatorChar.ToString) + 1)
                    filestr = ""
                    For Each filepath As String In Directory.GetFiles(TempStr2)
                        filestr = filepath
                        If CheckFile(filestr, False) Then
                            Exit For
                        End If
                    Next
                    ' An album name seen in an earlier folder keeps its first picture.
                    If ht.ContainsKey(tmpstr) = False Then
                        ht.Add(tmpstr, filestr)
                    End If
                Next
            End If
        Next
        If ht.Keys.Count = 0 Then
            c_dsFileInfo = Nothing
            Return False
        Else
            For Each key_str As String In ht.Keys
                str = key_str
                OneFileInfo = New csFileInfo
                OneFileInfo.InfoType = csFileInfoType.TrushSub
                OneFileInfo.AlbumId = str
                OneFileInfo.AlbumName = "アルバム(" & str & ")"
                ' Option carries TrushDay so that a later SearchTrushSubFile call can be given
                ' both keys.
                OneFileInfo.Option = TrushDay
                tmpstr = ht(str)
                OneFileInfo.FolderPath = Mid(tmpstr, 1, Math.Max(InStrRev(tmpstr, Path.DirectorySeparatorChar.ToString) - 1, 0))
                OneFileInfo.FileName = Mid(tmpstr, InStrRev(tmpstr, Path.DirectorySeparatorChar.ToString) + 1)
                OneFileInfo.Tag = New List(Of TagInfo)
                OneFileInfo.Exif = New List(Of ExifInfo)
                If Ind > UBound(c_dsFileInfo) Then
                    ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                End If
                c_dsFileInfo(Ind) = OneFileInfo
                Ind = Ind + 1
            Next

        End If
        If Ind Then
            ReDim Preserve c_dsFileInfo(Ind - 1)
        Else
            c_dsFileInfo = Nothing
        End If
        If IsNothing(c_dsFileInfo) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Lists the files from catalog.xif of the album folder named AlbumID inside each trash folder
    ''' whose ten-character prefix equals TrushDay. Records point at the trash copy rather than the
    ''' library.
    ''' </summary>
    Public Function SearchTrushSubFile(ByVal TrushDay As String, ByVal AlbumID As String) As Boolean
        Dim str As String
        Dim Ind As Integer
        Dim OneFileInfo As csFileInfo
        Dim tmpstr As String
        Dim xDoc As XmlDocument
        Dim xNod As XmlNode
        Dim ht As Hashtable
        str = ""
        ht = New Hashtable
        tmpstr = ""
        Dim TempStr2 As String = ""
        'ゴミ箱

        Ind = 0
        ReDim c_dsFileInfo(2048)
        For Each daydir As String In Directory.GetDirectories(TrushPath & Path.DirectorySeparatorChar.ToString & "library")
            str = daydir
            tmpstr = Mid(str, InStrRev(str, Path.DirectorySeparatorChar.ToString) + 1)
            tmpstr = Mid(tmpstr, 1, 10)
            If tmpstr = TrushDay Then
                For Each dir2 As String In Directory.GetDirectories(str)
                    TempStr2 = dir2
                    tmpstr = Mid(TempStr2, InStrRev(TempStr2, Path.DirectorySeparatorChar.ToString) + 1)
                    ' Within one top-level folder, only the first album folder with that name is
                    ' read; matching top-level folders after it are still searched.
                    If tmpstr = AlbumID Then
                        xDoc = New XmlDocument
                        xDoc.XmlResolver = Nothing
                        xDoc.Load(TempStr2 & Path.DirectorySeparatorChar.ToString & "catalog.xif")
                        For Each xNod In xDoc("root").GetElementsByTagName("file")
                            ' The record is built against the top-level trash folder, then
                            ' FolderPath is replaced with the album folder that actually holds the
                            ' file.
                            OneFileInfo = ProjectEdit.GetFileInfo(LibraryPath, AlbumList, str, xNod, False)
                            OneFileInfo.FolderPath = TempStr2
                            If Ind > UBound(c_dsFileInfo) Then
                                ReDim Preserve c_dsFileInfo(UBound(dsFileInfo) + 2048)
                            End If
                            c_dsFileInfo(Ind) = OneFileInfo
                            Ind = Ind + 1
                        Next
                        Exit For
                    End If
                Next
            End If
        Next
        If Ind Then
            ReDim Preserve c_dsFileInfo(Ind - 1)
        Else
            c_dsFileInfo = Nothing
        End If
        If IsNothing(c_dsFileInfo) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Shared by all instances and replaced on every SearchFileTag call. SearchFileTagForNormal
    ''' fills it keyed by full file path; Hashtable.Add raises if the same path is added twice.
    ''' </summary>
    Private Shared hasResult As New Hashtable
    ''' <summary>
    ''' Returns each tag found on files that match Cr, with the number of such files, leaving out
    ''' the criteria's own values and tags marked not ListVisible. Returns Nothing when there are
    ''' none.
    ''' </summary>
    Public Function SearchFileTag(Optional ByVal [Async] As Boolean = True) As TagInfo()
        Dim frd As Integer
        hasResult = New Hashtable
        'SearchTagのみ適用する
        For frd = 0 To UBound(Cr)
            ' Only tag equality criteria get their option values filled here. The LCM or normal
            ' path is then chosen by UseLibraryCatalogManager.
            SetCriteriaType(Cr(frd))
            If Cr(frd).Type = dsMACriteriaType.Tag AndAlso Cr(frd).Mark = "=" Then SetTagSearchOption(TagList, Cr(frd))
        Next
        'タグビューを検索する
        If UseLibraryCatalogManager Then
            '1.1 対応
            Return SearchFileTagForLCM(True)
        Else
            Return SearchFileTagForNormal(True)
        End If
    End Function
    ''' <summary>
    ''' Reads the tag index named by Cr(0).sOption1, so Cr(0) must be the tag criterion. Each listed
    ''' file is found through LibraryCatalogs and tested with NodeFiltering against every criterion.
    ''' The tag children of the files that pass are gathered and then counted.
    ''' </summary>
    Private Function SearchFileTagForLCM(Optional ByVal [Async] As Boolean = True) As TagInfo()
        Dim hit_file_list As New List(Of csFileInfo)
        Dim frd As Integer
        Dim flag As Boolean
        Dim hit_tags As New List(Of String)
        Dim tag_buffer As String
        Dim catdoc As XmlDocument = Nothing
        'タグカタログから候補をピックアップする
        LibraryCatalogs.ResetTempAlbums()
        ' Temporary album state in LibraryCatalogs is reset before and after the scan, so nothing
        ' loaded here outlives the call.
        Dim xdoc As New XmlDocument
        xdoc.XmlResolver = Nothing
        xdoc.Load(IndexPath & Path.DirectorySeparatorChar.ToString & "tag" & Path.DirectorySeparatorChar.ToString & Cr(0).sOption1 & ".xif")
        Dim xnod As XmlNode
        Dim alindex As Integer
        Dim xNod2 As XmlNode
        Dim xNod3 As XmlNode
        For Each xnod In xdoc("root").GetElementsByTagName("file")
            LibraryCatalogs.LoadAlbumCatalog(xnod.Attributes.GetNamedItem("AlbumID").Value)
            ' The index lookup gives the file's position in the current album document, or -1,
            ' which falls back to a linear scan by Name.
            alindex = LibraryCatalogs.GetAlbumFileIndex(xnod.Attributes.GetNamedItem("AlbumID").Value, xnod.Attributes.GetNamedItem("FileName").Value)
            If alindex <> -1 Then
                xNod2 = LibraryCatalogs.CurrentAlbumDoc("root").GetElementsByTagName("file").Item(alindex)
                For frd = 0 To UBound(Cr)
                    flag = NodeFiltering(xNod2, Cr(frd))
                    If Not flag Then Exit For
                Next
                If flag Then
                    For Each xNod3 In xNod2.ChildNodes
                        If xNod3.Name = "tag" Then
                            tag_buffer = xNod3.InnerText
                            hit_tags.Add(tag_buffer)
                        End If
                    Next
                End If
            Else
                ' The fallback uses the first file with a matching Name; a failed criterion drops
                ' the entry.
                For Each xNod2 In LibraryCatalogs.CurrentAlbumDoc("root").GetElementsByTagName("file")
                    If xNod2.Attributes.GetNamedItem("Name").Value = xnod.Attributes.GetNamedItem("FileName").Value Then
                        For frd = 0 To UBound(Cr)
                            flag = NodeFiltering(xNod2, Cr(frd))
                            If Not flag Then Exit For
                        Next
                        If Not flag Then Exit For
                        For Each xNod3 In xNod2.ChildNodes
                            If xNod3.Name = "tag" Then
                                tag_buffer = xNod3.InnerText
                                hit_tags.Add(tag_buffer)
                            End If
                        Next
                        GoTo FileTagSearchNodFilteringEnd
                    End If
                Next
            End If

FileTagSearchNodFilteringEnd:
        Next
        LibraryCatalogs.ResetTempAlbums()
        ' With no tags collected, the result is Nothing.
        If hit_tags.Count = 0 Then Return Nothing
        'タグごとにカウント
        Dim ht_list As New Hashtable
        ' Counts occurrences per tag name. Example: "a", "b", "a" gives a:2 and b:1.
        For Each tag As String In hit_tags
            If Not ht_list.ContainsKey(tag) Then
                ht_list.Add(tag, 1)
            Else
                ht_list(tag) += 1
            End If
        Next
        '検索フィルターに適合するタグの数を計算
        For Each cr_ As dsMACriteria In Cr
            ' Removes the criteria values, so the tag being searched does not list itself.
            If ht_list.ContainsKey(cr_.Value) Then
                ht_list.Remove(cr_.Value)
            End If
        Next
        '非表示に設定されているタグを除去
        For Each tag_object As TagInfo In TagList
            ' Removes tags the user has hidden from the list.
            If tag_object.ListVisible = False Then
                If ht_list.ContainsKey(tag_object.TagName) Then
                    ht_list.Remove(tag_object.TagName)
                End If
            End If
        Next
        If ht_list.Keys.Count Then
            Dim returnTags(0) As TagInfo
            Dim str As String
            frd = 0
            For Each str In ht_list.Keys
                ' The array grows by one per key; its order follows the Hashtable's enumeration
                ' order.
                ReDim Preserve returnTags(frd)
                returnTags(frd).TagName = str
                returnTags(frd).Count = ht_list(str)
                frd += 1
            Next
            Return returnTags
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Fills hasResult with every file matching Cr, then counts tag names over those files' Tag
    ''' lists. When Cr(0) is a tag equality criterion, only that tag's index entries are examined;
    ''' otherwise every file of every album is tested.
    ''' </summary>
    Private Function SearchFileTagForNormal(Optional ByVal [Async] As Boolean = True) As TagInfo()
        '初期実装のため、カタログは1つしか持たないことを配慮しない。
        Dim firs As Integer
        Dim flag As Boolean
        Dim CurrentAlbumPath As String
        Dim fi As csFileInfo
        Dim catdoc As XmlDocument = Nothing
        If Cr(0).TypeName = "tag" AndAlso Cr(0).Mark = "=" Then
            'タグカタログから候補をピックアップする
            Dim xdoc As New XmlDocument
            ' The album catalog is reloaded only when AlbumID changes. CurrentAlbumPath starts as
            ' Nothing, which compares as an empty string, so the first entry always loads.
            xdoc.XmlResolver = Nothing
            xdoc.Load(IndexPath & Path.DirectorySeparatorChar.ToString & "tag" & Path.DirectorySeparatorChar.ToString & Cr(0).sOption1 & ".xif")
            Dim xnod As XmlNode
            Dim xNod2 As XmlNode
            For Each xnod In xdoc("root").GetElementsByTagName("file")
                If CurrentAlbumPath <> LibraryPath & Path.DirectorySeparatorChar.ToString & xnod.Attributes.GetNamedItem("AlbumID").Value Then
                    CurrentAlbumPath = LibraryPath & Path.DirectorySeparatorChar.ToString & xnod.Attributes.GetNamedItem("AlbumID").Value
                    flag = False
                Else
                    flag = True
                End If
                If Not flag Then
                    catdoc = New XmlDocument
                    catdoc.XmlResolver = Nothing
                    catdoc.Load(CurrentAlbumPath & Path.DirectorySeparatorChar.ToString & "catalog.xif")
                End If
                For Each xNod2 In catdoc("root").GetElementsByTagName("file")
                    If xNod2.Attributes.GetNamedItem("Name").Value = xnod.Attributes.GetNamedItem("FileName").Value Then
                        ' NodeFiltering on the raw node is checked first, and the csFileInfo is
                        ' built only when that passes.
                        flag = NodeFiltering(xNod2, Cr(0))
                        If flag Then
                            fi = ProjectEdit.GetFileInfo(LibraryPath, AlbumList, CurrentAlbumPath, xNod2, False)
                            For firs = 0 To UBound(Cr)
                                flag = isMatching(fi, Cr(firs))
                                If Not flag Then Exit For
                            Next
                        End If
                        ' A failed file is skipped; the first catalog file with the matching name
                        ' decides the entry.
                        If Not flag Then Exit For
                        hasResult.Add(CurrentAlbumPath & Path.DirectorySeparatorChar.ToString & xNod2.Attributes.GetNamedItem("Name").Value, fi)
                        GoTo FileTagSearchNodFilteringEnd
                    End If
                Next
FileTagSearchNodFilteringEnd:
            Next
        Else
            ' Without a leading tag criterion, every album catalog under LibraryPath is loaded, so
            ' each album folder must contain catalog.xif.
            For Each tmpsvr As String In Directory.GetDirectories(LibraryPath)
                CurrentAlbumPath = tmpsvr
                catdoc = New XmlDocument
                catdoc.XmlResolver = Nothing
                catdoc.Load(CurrentAlbumPath & Path.DirectorySeparatorChar.ToString & "catalog.xif")
                For Each xNod2 As XmlNode In catdoc("root").GetElementsByTagName("file")
                    fi = ProjectEdit.GetFileInfo(LibraryPath, AlbumList, CurrentAlbumPath, xNod2, False)
                    For firs = 0 To UBound(Cr)
                        flag = isMatching(fi, Cr(firs))
                        If Not flag Then Exit For
                    Next
                    If flag Then
                        hasResult.Add(CurrentAlbumPath & Path.DirectorySeparatorChar.ToString & xNod2.Attributes.GetNamedItem("Name").Value, fi)
                    End If
                Next
            Next
        End If
        'タグごとにカウント
        If hasResult.Keys.Count = 0 Then Return Nothing
        Dim ht_list As New Hashtable
        Dim fi_buf As csFileInfo
        ' Each matching file adds one to every tag name in its Tag list.
        For Each fi_ As csFileInfo In hasResult.Values
            fi_buf = fi_
            For Each ti As TagInfo In fi_buf.Tag
                If Not ht_list.ContainsKey(ti.TagName) Then
                    ht_list.Add(ti.TagName, 1)
                Else
                    ht_list(ti.TagName) += 1
                End If
            Next
        Next
        '検索フィルターに適合するタグの数を計算
        For Each cr_ As dsMACriteria In Cr
            If ht_list.ContainsKey(cr_.Value) Then
                ht_list.Remove(cr_.Value)
            End If
        Next
        '非表示に設定されているタグを除去
        For Each tag_object As TagInfo In TagList
            If tag_object.ListVisible = False Then
                If ht_list.ContainsKey(tag_object.TagName) Then
                    ht_list.Remove(tag_object.TagName)
                End If
            End If
        Next
        ' The same exclusions and array build as the LCM path, but the counts are per matching
        ' file rather than per tag element.
        If ht_list.Keys.Count Then
            Dim returnTags(0) As TagInfo
            Dim str As String
            firs = 0
            For Each str In ht_list.Keys
                ReDim Preserve returnTags(firs)
                returnTags(firs).TagName = str
                returnTags(firs).Count = ht_list(str)
                firs += 1
            Next
            Return returnTags
        Else
            Return Nothing
        End If
    End Function

    Private Class SearchThread
        'Catalog読み込み
        Private th As System.Threading.Thread
        ''' <summary>
        ''' One instance handles one album folder for SearchLibrary: it loads that folder's catalog,
        ''' then filters it into Base's result list.
        ''' </summary>
        Private XmlDocument As System.Xml.XmlDocument
        Private ResultList As List(Of csFileInfo)
        Private c_Base As clsSearch
        Public Property Base() As clsSearch
            Get
                Return c_Base
            End Get
            Set(ByVal Value As clsSearch)
                c_Base = Value
            End Set
        End Property
        Private c_ThreadState As csThreadState
        Public ReadOnly Property ThreadState() As csThreadState
            Get
                Return c_ThreadState
            End Get
        End Property
        Private c_Dir As String
        Public Property Dir() As String
            Get
                Return c_Dir
            End Get
            Set(ByVal Value As String)
                c_Dir = Value
            End Set
        End Property
        Private c_CatalogCount As Integer
        Public ReadOnly Property CatalogCount() As Integer
            Get
                Return c_CatalogCount
            End Get
        End Property
        ''' <summary>
        ''' DataCount is -1 until FindLibrary runs, then counts the hits this folder added.
        ''' </summary>
        Private c_DataCount As Integer              'FindSearchを実行してアイテムの件数が確定。
        Public ReadOnly Property DataCount() As Integer
            Get
                Return c_DataCount
            End Get
        End Property
        Public Sub New()
        End Sub
        Private CatalogThread As System.Threading.Thread
        ''' <summary>
        ''' Resets the counters and state, then loads the catalog, on a background thread when ASync
        ''' is set (wait with CatalogLoadJoin) or inline otherwise. Returns False only if setup
        ''' throws.
        ''' </summary>
        Public Function Init(ByVal ASync As Boolean) As Boolean
            Try
                c_DataCount = -1
                c_ThreadState = csThreadState.NoRunning
                ResultList = New List(Of csFileInfo)
                If ASync Then
                    CatalogThread = New System.Threading.Thread(AddressOf LoadCatalog)
                    CatalogThread.IsBackground = True
                    CatalogThread.Start()
                Else
                    LoadCatalog()
                End If
                th = New System.Threading.Thread(AddressOf FindLibrary)
                Return True
            Catch ex As Exception
                c_DataCount = -1
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Load failures are swallowed: CatalogCount stays at its earlier value, and FindLibrary
        ''' later fails on the document and records Error.
        ''' </summary>
        Private Function LoadCatalog() As Boolean
            Try
                XmlDocument = New System.Xml.XmlDocument
                XmlDocument.XmlResolver = Nothing
                XmlDocument.Load(Dir & System.IO.Path.DirectorySeparatorChar.ToString & "catalog.xif")
                c_CatalogCount = XmlDocument("root").GetElementsByTagName("file").Count
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Waits for the catalog thread started by Init; it needs Init to have run with ASync True.
        ''' </summary>
        Public Function CatalogLoadJoin() As Boolean
            CatalogThread.Join()
        End Function
        ''' <summary>
        ''' Runs FindLibrary on the calling thread; FindLibrary records Complete or Error in
        ''' ThreadState itself.
        ''' </summary>
        Public Function Find() As Boolean
            Try
                c_ThreadState = csThreadState.Running
                FindLibrary()
                Return True
            Catch ex As Exception
                c_ThreadState = csThreadState.Error
                Return True
            End Try
        End Function
        ''' <summary>
        ''' For each catalog file, checks NodeFiltering against Cr(0) as a cheap first test. Only
        ''' files that pass are built as csFileInfo records, stamped with the folder's album ID and
        ''' name, and tested against all criteria. Files that pass go to Base through AddResultList.
        ''' </summary>
        Private Sub FindLibrary()
            Try
                Dim OneFileInfo As csFileInfo
                Dim AlbumID As String
                Dim AlbumName As String
                Dim xNod As XmlNode
                Dim pFlag As Boolean
                Dim j As Integer

                c_DataCount = 0
                ' The album ID is the folder's last path segment, as in SearchLibraryForAllFile.
                AlbumID = Mid(Dir, InStrRev(Dir, System.IO.Path.DirectorySeparatorChar.ToString) + 1)
                AlbumName = ProjectEdit.GetAlbumName(Base.LibraryPath, Base.AlbumList, Dir)
                For Each xNod In XmlDocument("root").GetElementsByTagName("file")
                    If c_Base.Suspend Then GoTo FileSearchFilesEnd
                    pFlag = NodeFiltering(xNod, c_Base.Cr(0))
                    If pFlag Then
                        OneFileInfo = ProjectEdit.GetFileInfo(Base.LibraryPath, Base.AlbumList, Dir, xNod, True)
                        OneFileInfo.AlbumId = AlbumID
                        OneFileInfo.AlbumName = AlbumName
                        For j = 0 To UBound(Base.Cr)
                            pFlag = isMatching(OneFileInfo, Base.Cr(j))
                            If Not pFlag Then Exit For
                        Next
                    End If
                    ' pFlag is False both when the first test fails and when any criterion fails,
                    ' so OneFileInfo is added only after every test passed.
                    If pFlag Then
                        Base.AddResultList(OneFileInfo)
                        c_DataCount += 1
                    End If
                Next
' Suspend jumps here, so a stopped scan is still marked Complete with the hits found so far.
FileSearchFilesEnd:
                c_ThreadState = csThreadState.Complete
            Catch ex As Exception
                c_ThreadState = csThreadState.Error
            End Try
        End Sub
    End Class
End Class
