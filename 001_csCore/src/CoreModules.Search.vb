Imports System.IO
Imports System.Xml
Imports System.Drawing

''' <summary>
''' Search criteria (dsMACriteria) and the tag and keyword index catalogs
''' (IndexFolder/tag/&lt;TagID&gt;.xif, IndexFolder/keyword/&lt;KeywordID&gt;.xif). An index file holds
''' one "file" element (AlbumID, FileName) per picture and, for linked pictures, one "link"
''' element (Hash); clsSearch reads both.
''' </summary>
Partial Public Module CoreModules

#Region "検索条件"
    ''' <summary>Sets cr.Type from cr.TypeName (tag, tagcnt, album, albumid, name, ext, …). An unknown name leaves Type 0.</summary>
    Public Sub SetCriteriaType(ByRef cr As dsMACriteria)
        Select Case LCase(cr.TypeName)
            Case "tag" : cr.Type = dsMACriteriaType.Tag
            Case "tagcnt" : cr.Type = dsMACriteriaType.TagCount
            Case "album" : cr.Type = dsMACriteriaType.AlbumName
            Case "albumid" : cr.Type = dsMACriteriaType.AlbumID
            Case "name" : cr.Type = dsMACriteriaType.FileName
            Case "ext" : cr.Type = dsMACriteriaType.Extension
            Case "filesize" : cr.Type = dsMACriteriaType.FileSize
            Case "hash" : cr.Type = dsMACriteriaType.Hash
            Case "width" : cr.Type = dsMACriteriaType.Width
            Case "height" : cr.Type = dsMACriteriaType.Height
            Case "keyword" : cr.Type = dsMACriteriaType.Keyword
            Case "image" : cr.Type = dsMACriteriaType.Image
            Case "queue" : cr.Type = dsMACriteriaType.Queue
            Case "memo" : cr.Type = dsMACriteriaType.Memo
            Case "hidden" : cr.Type = dsMACriteriaType.Hidden
            Case "priority" : cr.Type = dsMACriteriaType.Priority
            Case "all" : cr.Type = dsMACriteriaType.All
            Case "random" : cr.Type = dsMACriteriaType.Random
        End Select
    End Sub

    ''' <summary>
    ''' True when the file passes the criterion. Marks: "=", "&lt;&gt;", "&lt;", "&lt;=", "&gt;", "&gt;="
    ''' (numbers compare as numbers), "L" starts with, "M" contains, "R" ends with; text compares
    ''' without case. A tag criterion passes when any tag of the file passes ("&lt;&gt;": when none
    ''' equals the value). "hidden"/"show" passes files that are not hidden; "all" passes when any
    ''' field chosen by GlobalResource.isAllFilters_* holds the text; "image" compares the picture
    ''' with cr.Image.
    ''' </summary>
    Public Function isMatching(ByVal fi As csFileInfo, ByVal cr As dsMACriteria) As Boolean
        If cr.Type = 0 Then SetCriteriaType(cr)
        Select Case cr.Type
            Case dsMACriteriaType.Tag
                Return IsMatchingTag(fi.Tag, cr.Value, cr.Mark)
            Case dsMACriteriaType.TagCount
                Return IsMatchingValue(CStr(GetTagCount(fi.Tag)), cr.Value, cr.Mark)
            Case dsMACriteriaType.AlbumName
                Return IsMatchingValue(fi.AlbumName, cr.Value, cr.Mark)
            Case dsMACriteriaType.AlbumID
                Return IsMatchingValue(fi.AlbumId, cr.Value, cr.Mark)
            Case dsMACriteriaType.FileName
                Return IsMatchingValue(fi.FileName, cr.Value, cr.Mark)
            Case dsMACriteriaType.Extension
                Return IsMatchingValue(TrimDot(fi.Ext), TrimDot(cr.Value), cr.Mark)
            Case dsMACriteriaType.FileSize
                Return IsMatchingValue(CStr(fi.FileSize), cr.Value, cr.Mark)
            Case dsMACriteriaType.Hash
                Return IsMatchingValue(fi.Hash, cr.Value, cr.Mark)
            Case dsMACriteriaType.Width
                Return IsMatchingValue(CStr(fi.Width), cr.Value, cr.Mark)
            Case dsMACriteriaType.Height
                Return IsMatchingValue(CStr(fi.Height), cr.Value, cr.Mark)
            Case dsMACriteriaType.Keyword
                If cr.Value = "{無し}" AndAlso Len(fi.KeyWord) = 0 Then Return IsMatchingValue("{無し}", cr.Value, cr.Mark)
                Return IsMatchingValue(fi.KeyWord, cr.Value, cr.Mark)
            Case dsMACriteriaType.Memo
                Return IsMatchingValue(fi.Memo, cr.Value, cr.Mark)
            Case dsMACriteriaType.Priority
                Return IsMatchingValue(CStr(fi.Priority), cr.Value, cr.Mark)
            Case dsMACriteriaType.Queue
                ' Queue membership comes from the queue index that the search reads; a file that
                ' carries its queues is checked against them.
                If fi.Queue Is Nothing Then Return True
                Dim inQueue As Boolean = False
                For Each qi As QueueInfo In fi.Queue
                    If qi.QueueID = cr.Value OrElse qi.QueueName = cr.Value Then inQueue = True
                Next
                If cr.Mark = "<>" Then Return Not inQueue
                Return inQueue
            Case dsMACriteriaType.Hidden
                If cr.Value = "show" Then Return Not fi.Hidden
                Return fi.Hidden
            Case dsMACriteriaType.All
                Return IsMatchingAll(fi, cr.Value)
            Case dsMACriteriaType.Image
                Return IsMatchingImage(fi, cr)
            Case dsMACriteriaType.Random
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' isMatching on a raw catalog "file" node, before the file record is built. Criteria that
    ''' need more than the node (album, queue, image) pass here and are checked by isMatching.
    ''' </summary>
    Public Function NodeFiltering(ByVal Node As XmlNode, ByVal cr As dsMACriteria) As Boolean
        If cr.Type = 0 Then SetCriteriaType(cr)
        Select Case cr.Type
            Case dsMACriteriaType.AlbumName, dsMACriteriaType.AlbumID, dsMACriteriaType.Queue, dsMACriteriaType.Image, dsMACriteriaType.All
                Return True
        End Select
        Dim fi As csFileInfo = ProjectEdit.GetFileInfo("", Nothing, "", Node, True)
        Return isMatching(fi, cr)
    End Function

    Private Function TrimDot(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.TrimStart("."c)
    End Function

    ''' <summary>Number of tags, not counting the "{無し}" placeholder.</summary>
    Private Function GetTagCount(ByVal Tags As List(Of TagInfo)) As Integer
        If Tags Is Nothing Then Return 0
        Dim n As Integer = 0
        For Each ti As TagInfo In Tags
            If ti.TagName <> "{無し}" Then n += 1
        Next
        Return n
    End Function

    Private Function IsMatchingTag(ByVal Tags As List(Of TagInfo), ByVal Value As String, ByVal Mark As String) As Boolean
        Dim names As New List(Of String)
        If Tags IsNot Nothing Then
            For Each ti As TagInfo In Tags
                names.Add(ti.TagName)
            Next
        End If
        ' A file without tag entries counts as carrying "{無し}".
        If names.Count = 0 Then names.Add("{無し}")
        If Mark = "<>" Then
            For Each n As String In names
                If IsMatchingValue(n, Value, "=") Then Return False
            Next
            Return True
        End If
        For Each n As String In names
            If IsMatchingValue(n, Value, Mark) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Compares one field (left) with the criterion value (right) by Mark; no Mark means "=".</summary>
    Private Function IsMatchingValue(ByVal Data As String, ByVal Value As String, ByVal Mark As String) As Boolean
        If Data Is Nothing Then Data = ""
        If Value Is Nothing Then Value = ""
        Select Case Mark
            Case "L"
                Return Data.StartsWith(Value, StringComparison.OrdinalIgnoreCase)
            Case "M"
                Return Data.IndexOf(Value, StringComparison.OrdinalIgnoreCase) >= 0
            Case "R"
                Return Data.EndsWith(Value, StringComparison.OrdinalIgnoreCase)
        End Select
        Dim c As Integer
        If IsNumeric(Data) AndAlso IsNumeric(Value) Then
            c = CDbl(Data).CompareTo(CDbl(Value))
        Else
            c = String.Compare(Data, Value, StringComparison.OrdinalIgnoreCase)
        End If
        Select Case Mark
            Case "<>" : Return c <> 0
            Case "<" : Return c < 0
            Case "<=" : Return c <= 0
            Case ">" : Return c > 0
            Case ">=" : Return c >= 0
            Case Else : Return c = 0
        End Select
    End Function

    ''' <summary>Free-text criterion: any of the fields switched on in GlobalResource.isAllFilters_* holds the text.</summary>
    Private Function IsMatchingAll(ByVal fi As csFileInfo, ByVal Value As String) As Boolean
        If isAllFilters_Tag AndAlso IsMatchingTag(fi.Tag, Value, If(Len(isAllFilters_Tag_Mark) = 0, "M", isAllFilters_Tag_Mark)) Then Return True
        If isAllFilters_TagCount AndAlso IsMatchingValue(CStr(GetTagCount(fi.Tag)), Value, "=") Then Return True
        If isAllFilters_FileName AndAlso IsMatchingValue(fi.FileName, Value, "M") Then Return True
        If isAllFilters_AlbumName AndAlso IsMatchingValue(fi.AlbumName, Value, "M") Then Return True
        If isAllFilters_Extension AndAlso IsMatchingValue(TrimDot(fi.Ext), TrimDot(Value), "=") Then Return True
        If isAllFilters_FileSize AndAlso IsMatchingValue(CStr(fi.FileSize), Value, "=") Then Return True
        If isAllFilters_Width AndAlso IsMatchingValue(CStr(fi.Width), Value, "=") Then Return True
        If isAllFilters_Height AndAlso IsMatchingValue(CStr(fi.Height), Value, "=") Then Return True
        If isAllFilters_Keyword AndAlso IsMatchingValue(fi.KeyWord, Value, "M") Then Return True
        If isAllFilters_Hash AndAlso IsMatchingValue(fi.Hash, Value, "=") Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Similar-picture criterion: cr.Value is the hash of the source picture (always a match),
    ''' cr.Image its bitmap. Both pictures are scaled to a grid of cr.nOption1 + 1 points a side
    ''' (比較範囲), and every point must lie within cr.nOption2 (誤差) per colour channel.
    ''' </summary>
    Private Function IsMatchingImage(ByVal fi As csFileInfo, ByVal cr As dsMACriteria) As Boolean
        If Len(cr.Value) <> 0 AndAlso fi.Hash = cr.Value Then Return True
        If cr.Image Is Nothing Then Return False
        Dim filePath As String = fi.FolderPath & "/" & fi.FileName
        If Not File.Exists(filePath) Then Return False
        Dim n As Integer = Math.Max(cr.nOption1, 0) + 1
        Try
            Using src As New Bitmap(cr.Image, n, n)
                Using img As Image = ImageModules.LoadImageFromFile(filePath)
                    Using dst As New Bitmap(img, n, n)
                        For x As Integer = 0 To n - 1
                            For y As Integer = 0 To n - 1
                                If Not DrawingModules.isMatchingColor(src.GetPixel(x, y), dst.GetPixel(x, y), cr.nOption2) Then Return False
                            Next
                        Next
                    End Using
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "検索オプション"
    ''' <summary>Album criterion by name: sOption1 = the album's folder name, nOption1 = its file count ("" / 0 when unknown).</summary>
    Public Sub SetAlbumSearchOption(ByVal AlbumList As List(Of AlbumInfo), ByRef cr As dsMACriteria)
        cr.sOption1 = ""
        cr.nOption1 = 0
        If AlbumList Is Nothing Then Exit Sub
        For Each ai As AlbumInfo In AlbumList
            If ai.AlbumName = cr.Value Then
                cr.sOption1 = ai.DirectoryName
                cr.nOption1 = ai.Count
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Tag criterion: sOption1 = the tag's index file name (TagID), nOption1 = its count. "{無し}" has no index.</summary>
    Public Sub SetTagSearchOption(ByVal TagList As List(Of TagInfo), ByRef cr As dsMACriteria)
        cr.sOption1 = ""
        cr.nOption1 = 0
        Dim idx As Integer = GetTagInfoIndex(cr.Value, TagList)
        If idx = -1 Then Exit Sub
        cr.sOption1 = TagList(idx).TagID
        cr.nOption1 = TagList(idx).Count
    End Sub

    ''' <summary>Queue criterion (value = QueueID, or the queue name): sOption1 = the queue's index file name, nOption1 = its count.</summary>
    Public Sub SetQueueSearchOption(ByVal QueueList As List(Of QueueInfo), ByRef cr As dsMACriteria)
        cr.sOption1 = ""
        cr.nOption1 = 0
        If QueueList Is Nothing Then Exit Sub
        For Each qi As QueueInfo In QueueList
            If qi.QueueID = cr.Value OrElse qi.QueueName = cr.Value Then
                cr.sOption1 = qi.QueueID
                cr.nOption1 = qi.Count
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Keyword criterion: sOption1 = the keyword's index file name (ID), nOption1 = its count.</summary>
    Public Sub SetKeywordSearchOption(ByVal KeywordList As List(Of KeywordInfo), ByRef cr As dsMACriteria)
        cr.sOption1 = ""
        cr.nOption1 = 0
        Dim idx As Integer = GetKeywordInfoIndex(cr.Value, KeywordList)
        If idx = -1 Then Exit Sub
        cr.sOption1 = KeywordList(idx).ID
        cr.nOption1 = KeywordList(idx).Count
    End Sub

    ''' <summary>
    ''' Reads the criteria of list1 in a filter file written by FilterForm
    ''' (root/list1/criteria@TypeName,@Value,@Mark), with Type set. A missing file gives an
    ''' empty list.
    ''' </summary>
    Public Function GetFilterCatalog(ByVal FolderPath As String, ByVal FileName As String) As List(Of dsMACriteria)
        Dim result As New List(Of dsMACriteria)
        Dim path As String = FolderPath & "/" & FileName
        If Not File.Exists(path) Then Return result
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(path)
        For Each list As XmlNode In doc("root").ChildNodes
            If list.Name = "list1" Then
                For Each node As XmlNode In list.ChildNodes
                    If node.Name = "criteria" Then
                        Dim cr As New dsMACriteria
                        cr.TypeName = GetAttributeValue(node, "TypeName")
                        cr.Value = GetAttributeValue(node, "Value")
                        cr.Mark = GetAttributeValue(node, "Mark")
                        SetCriteriaType(cr)
                        result.Add(cr)
                    End If
                Next
            End If
        Next
        Return result
    End Function

    Private Function GetAttributeValue(ByVal Node As XmlNode, ByVal Name As String) As String
        Dim att As XmlNode = Node.Attributes.GetNamedItem(Name)
        If att Is Nothing Then Return ""
        Return att.Value
    End Function
#End Region

#Region "インデックスカタログ"
    ''' <summary>Adds the file (or, for a linked file, its hash) to the tag's index file. With DocHash the document is kept there, keyed by its path, for the caller to save; without, it is saved at once.</summary>
    Public Sub TagIndexCatalogAdd(ByVal IndexFolderPath As String, ByVal TagList As List(Of TagInfo), ByVal TagName As String, ByVal fi As csFileInfo, Optional ByVal DocHash As Hashtable = Nothing)
        Dim hash As String = If(fi.State = csFileInfoStateType.Link, fi.Hash, "")
        IndexCatalogAdd(GetTagIndexPath(IndexFolderPath, TagList, TagName), fi.AlbumId, fi.FileName, hash, DocHash)
    End Sub

    ''' <summary>Adds AlbumID/FileName (or, when Hash is given, a link entry) to the tag's index file.</summary>
    Public Sub TagIndexCatalogAdd(ByVal IndexFolderPath As String, ByVal TagList As List(Of TagInfo), ByVal TagName As String, ByVal AlbumID As String, ByVal FileName As String, Optional ByVal DocHash As Hashtable = Nothing, Optional ByVal InfoType As csFileInfoType = csFileInfoType.XBFile, Optional ByVal Hash As String = "")
        IndexCatalogAdd(GetTagIndexPath(IndexFolderPath, TagList, TagName), AlbumID, FileName, Hash, DocHash)
    End Sub

    ''' <summary>Removes the file (or a linked file's hash) from the tag's index file.</summary>
    Public Sub TagIndexCatalogDel(ByVal IndexFolderPath As String, ByVal TagList As List(Of TagInfo), ByVal TagName As String, ByVal fi As csFileInfo, Optional ByVal DocHash As Hashtable = Nothing)
        Dim hash As String = If(fi.State = csFileInfoStateType.Link, fi.Hash, "")
        IndexCatalogDel(GetTagIndexPath(IndexFolderPath, TagList, TagName), fi.AlbumId, fi.FileName, hash, DocHash)
    End Sub

    ''' <summary>Removes AlbumID/FileName from the tag's index file.</summary>
    Public Sub TagIndexCatalogDel(ByVal IndexFolderPath As String, ByVal TagList As List(Of TagInfo), ByVal TagName As String, ByVal AlbumID As String, ByVal FileName As String, Optional ByVal DocHash As Hashtable = Nothing)
        IndexCatalogDel(GetTagIndexPath(IndexFolderPath, TagList, TagName), AlbumID, FileName, "", DocHash)
    End Sub

    ''' <summary>Adds the file to the keyword's index file.</summary>
    Public Sub KeywordIndexCatalogAdd(ByVal IndexFolderPath As String, ByVal KeywordList As List(Of KeywordInfo), ByVal Keyword As String, ByVal fi As csFileInfo, Optional ByVal DocHash As Hashtable = Nothing)
        IndexCatalogAdd(GetKeywordIndexPath(IndexFolderPath, KeywordList, Keyword), fi.AlbumId, fi.FileName, "", DocHash)
    End Sub

    ''' <summary>Adds AlbumID/FileName to the keyword's index file.</summary>
    Public Sub KeywordIndexCatalogAdd(ByVal IndexFolderPath As String, ByVal KeywordList As List(Of KeywordInfo), ByVal Keyword As String, ByVal AlbumID As String, ByVal FileName As String, Optional ByVal DocHash As Hashtable = Nothing)
        IndexCatalogAdd(GetKeywordIndexPath(IndexFolderPath, KeywordList, Keyword), AlbumID, FileName, "", DocHash)
    End Sub

    ''' <summary>Removes the file from the keyword's index file.</summary>
    Public Sub KeywordIndexCatalogDel(ByVal IndexFolderPath As String, ByVal KeywordList As List(Of KeywordInfo), ByVal Keyword As String, ByVal fi As csFileInfo, Optional ByVal DocHash As Hashtable = Nothing)
        IndexCatalogDel(GetKeywordIndexPath(IndexFolderPath, KeywordList, Keyword), fi.AlbumId, fi.FileName, "", DocHash)
    End Sub

    ''' <summary>Removes AlbumID/FileName from the keyword's index file.</summary>
    Public Sub KeywordIndexCatalogDel(ByVal IndexFolderPath As String, ByVal KeywordList As List(Of KeywordInfo), ByVal Keyword As String, ByVal AlbumID As String, ByVal FileName As String, Optional ByVal DocHash As Hashtable = Nothing)
        IndexCatalogDel(GetKeywordIndexPath(IndexFolderPath, KeywordList, Keyword), AlbumID, FileName, "", DocHash)
    End Sub

    ''' <summary>IndexFolder/tag/&lt;TagID&gt;.xif, or "" for a tag without an ID ("{無し}" or unknown).</summary>
    Private Function GetTagIndexPath(ByVal IndexFolderPath As String, ByVal TagList As List(Of TagInfo), ByVal TagName As String) As String
        Dim id As String = GetTagID(TagList, TagName)
        If Len(id) = 0 Then Return ""
        Return IndexFolderPath & "/tag/" & id & ".xif"
    End Function

    ''' <summary>IndexFolder/keyword/&lt;ID&gt;.xif, or "" for a keyword without an ID.</summary>
    Private Function GetKeywordIndexPath(ByVal IndexFolderPath As String, ByVal KeywordList As List(Of KeywordInfo), ByVal Keyword As String) As String
        Dim idx As Integer = GetKeywordInfoIndex(Keyword, KeywordList)
        If idx = -1 OrElse Len(KeywordList(idx).ID) = 0 Then Return ""
        Return IndexFolderPath & "/keyword/" & KeywordList(idx).ID & ".xif"
    End Function

    Private Function OpenIndexCatalog(ByVal IndexPath As String, ByVal DocHash As Hashtable) As XmlDocument
        If DocHash IsNot Nothing AndAlso DocHash.ContainsKey(IndexPath) Then Return CType(DocHash(IndexPath), XmlDocument)
        CreateNullCatalog(IndexPath)
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(IndexPath)
        If DocHash IsNot Nothing Then DocHash.Add(IndexPath, doc)
        Return doc
    End Function

    Private Function FindIndexEntry(ByVal doc As XmlDocument, ByVal AlbumID As String, ByVal FileName As String, ByVal Hash As String) As XmlNode
        If Len(Hash) <> 0 Then
            For Each node As XmlNode In doc("root").GetElementsByTagName("link")
                If GetAttributeValue(node, "Hash") = Hash Then Return node
            Next
        Else
            For Each node As XmlNode In doc("root").GetElementsByTagName("file")
                If GetAttributeValue(node, "AlbumID") = AlbumID AndAlso GetAttributeValue(node, "FileName") = FileName Then Return node
            Next
        End If
        Return Nothing
    End Function

    Private Sub IndexCatalogAdd(ByVal IndexPath As String, ByVal AlbumID As String, ByVal FileName As String, ByVal Hash As String, ByVal DocHash As Hashtable)
        If Len(IndexPath) = 0 Then Exit Sub
        Dim doc As XmlDocument = OpenIndexCatalog(IndexPath, DocHash)
        If FindIndexEntry(doc, AlbumID, FileName, Hash) IsNot Nothing Then Exit Sub
        Dim element As XmlElement
        If Len(Hash) <> 0 Then
            element = doc.CreateElement("link")
            element.SetAttribute("Hash", Hash)
        Else
            element = doc.CreateElement("file")
            element.SetAttribute("AlbumID", AlbumID)
            element.SetAttribute("FileName", FileName)
        End If
        doc("root").AppendChild(element)
        If DocHash Is Nothing Then doc.Save(IndexPath)
    End Sub

    Private Sub IndexCatalogDel(ByVal IndexPath As String, ByVal AlbumID As String, ByVal FileName As String, ByVal Hash As String, ByVal DocHash As Hashtable)
        If Len(IndexPath) = 0 Then Exit Sub
        If Not File.Exists(IndexPath) AndAlso Not (DocHash IsNot Nothing AndAlso DocHash.ContainsKey(IndexPath)) Then Exit Sub
        Dim doc As XmlDocument = OpenIndexCatalog(IndexPath, DocHash)
        Dim node As XmlNode = FindIndexEntry(doc, AlbumID, FileName, Hash)
        Do While node IsNot Nothing
            node.ParentNode.RemoveChild(node)
            node = FindIndexEntry(doc, AlbumID, FileName, Hash)
        Loop
        If DocHash Is Nothing Then doc.Save(IndexPath)
    End Sub
#End Region

End Module
