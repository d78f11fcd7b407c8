' Keeps the per-folder catalog.xif XML files, which hold one file element per library file with
' its attributes and tag children, in step with the form's in-memory counters (TagList,
' KeywordList, ExtList, SizeList, AlbumList). One routine removes a tag from a file entry and adds
' the "{無し}" placeholder when no tag is left; another lists a file's tags into lstDISPFILETAG. Two
' overloads move a file's entry and the file itself from an album folder into
' library/DelFolderID/DstFolderID, decrementing every counter the entry contributed to. The
' path-based overload loads documents, creates folders and saves itself, while the document-based
' overload leaves those steps to its caller.
Option Strict Off
Imports csCore
Imports System.IO
Imports System.Xml
Imports System.Linq
Partial Public Class XB
  Inherits csCore.Forms.csXBForm

#Region "File管理タグ"
#Region "カタログタグ生成"

#Region "ファイルタグ消し"

  ''' <summary>
  ''' ファイルタグ消し
  ''' </summary>
  Private Sub WriteFileInfoTagDel(ByVal FolderPath As String, ByVal FileName As String, ByVal TagName As String, Optional ByRef TagCatalogDocHash As System.Collections.Hashtable = Nothing)
    Dim CatalogPath As String
    Dim CatalogEditObject As CatalogEdit
    Dim i As Integer
    Dim xmldoc As XmlDocument

    ' The catalog path doubles as the cache key in TagCatalogDocHash, so callers batching several
    ' removals must pass the same FolderPath string each time to hit the same cached document.
    CatalogPath = FolderPath + "/catalog.xif"

    'テンポラリカタログを作っておく
    CatalogEditObject = New CatalogEdit(CatalogPath)
    ' Create is called before the XmlDocument loads this path, so whatever it prepares at
    ' CatalogPath is in place before Load reads it.
    CatalogEditObject.Create()

    '新しい項目を書込む
    If IsNothing(TagCatalogDocHash) Then
      xmldoc = New XmlDocument
      xmldoc.Load(CatalogPath)
    Else
      ' With a cache, the first call for a catalog loads it from disk and registers it; later
      ' calls edit that same in-memory document, so earlier removals are not lost by reloading
      ' from disk.
      If TagCatalogDocHash.ContainsKey(CatalogPath) Then
        xmldoc = CType(TagCatalogDocHash(CatalogPath), XmlDocument)
      Else
        xmldoc = New XmlDocument
        xmldoc.Load(CatalogPath)
        TagCatalogDocHash.Add(CatalogPath, xmldoc)
      End If
    End If

    ' GetElementsByTagName searches all descendants of root, not just its direct children, and the
    ' loop leaves after the first file whose Name matches.
    For Each xn As XmlNode In xmldoc("root").GetElementsByTagName("file")

      ' The match is an exact string comparison, and every file element must carry a Name
      ' attribute, since GetNamedItem returns Nothing for a missing one and reading Value would
      ' then throw.
      If xn.Attributes.GetNamedItem("Name").Value = FileName Then
        Dim Nodes As IEnumerable(Of XmlNode)

        ' The query is lazy, so Nodes.Count and Nodes(i) each re-enumerate the current children;
        ' only children named tag are counted, others are skipped.
        Nodes = From n As XmlNode In xn.ChildNodes.Cast(Of XmlNode)()
                Where n.Name = "tag"

        If Nodes.Count <> 0 Then
          ' Only the first tag whose text equals TagName is removed; the loop exits straight after
          ' RemoveChild, so the shrinking child list is never indexed again. Duplicate tags
          ' therefore need one call each.
          For i = 0 To Nodes.Count - 1
            If Nodes(i).InnerText = TagName Then
              xn.RemoveChild(Nodes(i))
              Exit For
            End If
          Next
        End If

        ' Re-running the query after the removal counts the tags that are left. Example: tags A
        ' and B, remove A, one tag remains and nothing is added; only tag A, remove A, zero remain
        ' and the placeholder is appended.
        Nodes = From n As XmlNode In xn.ChildNodes.Cast(Of XmlNode)()
                Where n.Name = "tag"

        Dim xe As XmlElement
        ' The placeholder is added whenever the file has no tag children, including when it had
        ' none before the call and nothing was removed.
        If Nodes.Count = 0 Then
          xe = xmldoc.CreateElement("tag")
          xe.InnerText = "{無し}"
          xn.AppendChild(xe)
          Exit For
        Else
          Exit For
        End If

      End If
    Next
    ' Without a cache the change is saved at once; with a cache nothing is written here and the
    ' caller must save each cached document itself.
    If IsNothing(TagCatalogDocHash) Then
      xmldoc.Save(CatalogPath)
    Else
      TagCatalogDocHash(CatalogPath) = xmldoc
    End If
  End Sub
#End Region
  ''' <summary>
  ''' Fills lstDISPFILETAG with the tags of one file from a freshly loaded catalog, each added as
  ''' checked. If no file element matches, the list is not cleared and keeps its previous items.
  ''' </summary>
  Private Sub LoadFileInfoTag(ByVal FolderPath As String, ByVal FileName As String)
    Dim CatalogPath As String
    Dim CatalogEditObject As CatalogEdit
    Dim i As Integer
    Dim xmldoc As XmlDocument

    CatalogPath = FolderPath + "/catalog.xif"

    'テンポラリカタログを作っておく
    CatalogEditObject = New CatalogEdit(CatalogPath)
    ' As in the tag-removal routine, Create runs before the catalog is loaded from the same path.
    CatalogEditObject.Create()

    xmldoc = New XmlDocument
    xmldoc.Load(CatalogPath)

    i = 0
    For Each xn As XmlNode In xmldoc("root").GetElementsByTagName("file")

      If xn.Attributes.GetNamedItem("Name").Value = FileName Then
        lstDISPFILETAG.Items.Clear()
        For Each xn2 As XmlNode In xn.ChildNodes
          ' All child nodes are read, not only tag elements, and listing stops at the first child
          ' whose text is the placeholder, so a file marked "{無し}" shows an empty list.
          If xn2.InnerText = "{無し}" Then Exit For
          lstDISPFILETAG.Items.Add(xn2.InnerText, True)
        Next
        Exit For
      End If
    Next

  End Sub
#End Region
#Region "カタログ編集系"
#Region "ファイルカタログ間移動"
  ''' <summary>
  ''' Moves one file from album folder SrcFolderID into library/DelFolderID/DstFolderID under the
  ''' name DstFileName, loading and saving both catalogs itself and decrementing tag, keyword,
  ''' extension, size and album counters for the entry.
  ''' </summary>
  Private Sub MoveFileInfoOnLibraryByTrush(ByVal SrcFolderPath As String, ByVal SrcFolderID As String, ByVal SrcFileName As String, _
                                           ByVal DstFolderPath As String, ByVal DstFolderID As String, ByVal DstFileName As String, ByVal DelFolderID As String)
    Dim DstCatalogPath As String
    Dim DstCatalogEditObject As CatalogEdit
    Dim DstXmlDocument, SrcXmlDocument As XmlDocument
    Dim SrcXmlNode As XmlNode
    Dim SrcAlbumID, SrcAlbumName As String
    Dim AttrID As XmlAttribute
    Dim AttrName As XmlAttribute
    Dim AttrExt As XmlAttribute
    Dim AttrFileSize As XmlAttribute
    Dim AttrFlag As XmlAttribute
    Dim AttrGroup As XmlAttribute
    Dim AttrHash As XmlAttribute
    Dim AttrHidden As XmlAttribute
    Dim AttrKey As XmlAttribute
    Dim AttrIndex As XmlAttribute
    Dim AttrKeyWord As XmlAttribute
    Dim AttrAlbumName As XmlAttribute
    Dim AttrPriority As XmlAttribute
    Dim AttrRate As XmlAttribute
    Dim AttrType As XmlAttribute
    Dim AttrWIdth As XmlAttribute
    Dim AttrHeight As XmlAttribute
    Dim DstXmlElement As XmlElement
    Dim AlbumIndex As Integer
    Dim SrcAlbumObject As AlbumInfo
    Dim SrcKeywordObject As KeywordInfo
    Dim SrcTagObject As TagInfo

    ' SrcFolderPath becomes the album folder itself; the source catalog, file and thumbnail are
    ' all resolved beneath it.
    SrcFolderPath = SrcFolderPath + "/" + SrcFolderID

    ' Example: DstFolderPath "P", DelFolderID "D", DstFolderID "F" gives "P/library/D/F".
    DstFolderPath = DstFolderPath + "/library/" + DelFolderID + "/" + DstFolderID

    Dim SrcCatalogPath As String = SrcFolderPath + "/catalog.xif"
    DstCatalogPath = DstFolderPath + "/catalog.xif"

    ' The album index is taken once before the loop and used when the album's Count is decremented
    ' after a match.
    AlbumIndex = ProjectEdit.GetAlbumIndex(AlbumList, SrcFolderID)

    If Directory.Exists(DstFolderPath) = False Then Directory.CreateDirectory(DstFolderPath)
    ' Replace swaps every occurrence of "library" in the path, so the thumbnail folder is derived
    ' by text substitution, not by position in the path.
    If Directory.Exists(Replace(DstFolderPath, "library", "/thumb")) = False Then
      Directory.CreateDirectory(Replace(DstFolderPath, "library", "/thumb"))
    End If

    'テンポラリカタログを作っておく
    DstCatalogEditObject = New CatalogEdit(DstCatalogPath)
    DstCatalogEditObject.Create()

    'XMLDocument生成
    SrcXmlDocument = New XmlDocument
    SrcXmlDocument.Load(SrcCatalogPath)
    ' Both catalogs are loaded before any change, and both are saved only after the loop.
    DstXmlDocument = New XmlDocument
    DstXmlDocument.Load(DstCatalogPath)

    ' Only the direct children of root are visited here, unlike the descendant search in the tag
    ' routines.
    For Each SrcXmlNode In SrcXmlDocument("root")
      If SrcXmlNode.Name = "file" Then
        '該当ファイル発見
        If StrComp(SrcXmlNode.Attributes.GetNamedItem("Name").Value, SrcFileName) = 0 Then
          'XmlElement生成
          SrcAlbumID = SrcFolderID
          ' The trash entry records where the file came from through the AlbumID and AlbumName
          ' attributes added below.
          SrcAlbumName = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, SrcAlbumID)
          DstXmlElement = DstXmlDocument.CreateElement("file")

          'XmlAttribute生成
          AttrName = DstXmlDocument.CreateAttribute("Name") : AttrName.Value = SrcXmlNode.Attributes.GetNamedItem("Name").Value
          ' Every attribute read here must exist on the source element, because GetNamedItem
          ' returns Nothing for a missing one and reading Value would throw before anything is
          ' removed.
          AttrExt = DstXmlDocument.CreateAttribute("Ext") : AttrExt.Value = SrcXmlNode.Attributes.GetNamedItem("Ext").Value
          AttrFileSize = DstXmlDocument.CreateAttribute("FileSize") : AttrFileSize.Value = SrcXmlNode.Attributes.GetNamedItem("FileSize").Value
          AttrWIdth = DstXmlDocument.CreateAttribute("Width") : AttrWIdth.Value = SrcXmlNode.Attributes.GetNamedItem("Width").Value
          AttrHeight = DstXmlDocument.CreateAttribute("Height") : AttrHeight.Value = SrcXmlNode.Attributes.GetNamedItem("Height").Value
          AttrHidden = DstXmlDocument.CreateAttribute("Hidden") : AttrHidden.Value = SrcXmlNode.Attributes.GetNamedItem("Hidden").Value
          AttrHash = DstXmlDocument.CreateAttribute("Hash") : AttrHash.Value = SrcXmlNode.Attributes.GetNamedItem("Hash").Value
          AttrKeyWord = DstXmlDocument.CreateAttribute("KeyWord") : AttrKeyWord.Value = SrcXmlNode.Attributes.GetNamedItem("KeyWord").Value
          AttrFlag = DstXmlDocument.CreateAttribute("Flag") : AttrFlag.Value = SrcXmlNode.Attributes.GetNamedItem("Flag").Value
          AttrPriority = DstXmlDocument.CreateAttribute("Priority") : AttrPriority.Value = SrcXmlNode.Attributes.GetNamedItem("Priority").Value
          AttrType = DstXmlDocument.CreateAttribute("Type") : AttrType.Value = SrcXmlNode.Attributes.GetNamedItem("Type").Value
          AttrGroup = DstXmlDocument.CreateAttribute("Group") : AttrGroup.Value = SrcXmlNode.Attributes.GetNamedItem("Group").Value
          AttrRate = DstXmlDocument.CreateAttribute("Rate") : AttrRate.Value = SrcXmlNode.Attributes.GetNamedItem("Rate").Value
          AttrKey = DstXmlDocument.CreateAttribute("Key") : AttrKey.Value = SrcXmlNode.Attributes.GetNamedItem("Key").Value
          AttrIndex = DstXmlDocument.CreateAttribute("Index") : AttrIndex.Value = SrcXmlNode.Attributes.GetNamedItem("Index").Value

          AttrID = DstXmlDocument.CreateAttribute("AlbumID") : AttrID.Value = SrcAlbumID
          AttrAlbumName = DstXmlDocument.CreateAttribute("AlbumName") : AttrAlbumName.Value = SrcAlbumName

          'タグ
          Dim TagNodeList As IEnumerable(Of XmlNode)
          ' Tag children are copied as new elements created by DstXmlDocument, since nodes cannot
          ' be appended directly into another XmlDocument.
          TagNodeList = From n As XmlNode In SrcXmlNode.ChildNodes.Cast(Of XmlNode)()
                        Where n.Name = "tag"

          Dim DstNextXmlElement As XmlElement
          For Each SrcNextXmlElement As XmlElement In TagNodeList
            If SrcNextXmlElement.Name = "tag" Then
              DstNextXmlElement = DstXmlDocument.CreateElement("tag")
              DstNextXmlElement.InnerText = SrcNextXmlElement.InnerText
              DstXmlElement.AppendChild(DstNextXmlElement)

              ' Only the first TagList entry with the same name is decremented, and its index
              ' catalog entry for this album and file is removed.
              For j As Integer = 0 To TagList.Count - 1
                If TagList(j).TagName = SrcNextXmlElement.InnerText Then
                  SrcTagObject = TagList(j)
                  ' The entry is copied out, decremented and stored back; if TagInfo is a
                  ' structure, decrementing TagList(j).Count in place would change only a
                  ' temporary copy.
                  SrcTagObject.Count -= 1
                  TagList(j) = SrcTagObject
                  CoreModules.TagIndexCatalogDel(CurrentProjectIndexFolder, TagList, SrcTagObject.TagName, SrcAlbumID, SrcFileName)
                  Exit For
                End If
              Next
            End If
          Next

          ' An empty KeyWord counts against KeywordList(0) with no index catalog call, so
          ' KeywordList must hold at least one element whenever such an entry is moved.
          If Len(AttrKeyWord.Value) = 0 Then
            SrcKeywordObject = KeywordList(0)
            SrcKeywordObject.Count -= 1
            KeywordList(0) = SrcKeywordObject
          Else
            ' A non-empty keyword decrements the first entry whose Value equals it and removes its
            ' index catalog entry; if none matches, nothing is decremented.
            For j As Integer = 0 To KeywordList.Count - 1
              If KeywordList(j).Value = AttrKeyWord.Value Then
                SrcKeywordObject = KeywordList(j)
                SrcKeywordObject.Count -= 1
                KeywordList(j) = SrcKeywordObject
                CoreModules.KeywordIndexCatalogDel(CurrentProjectIndexFolder, KeywordList, SrcKeywordObject.Value, SrcFolderID, SrcFileName)
                Exit For
              End If
            Next
          End If

          'カウンタ減らしと該当アルバムインデックスofexifカタログから削除
          ProjectEdit.ExtInfoDec(ExtList, SrcXmlNode.Attributes.GetNamedItem("Ext").Value)
          ' Val turns the attribute text into a number, for example "640" gives 640, and text with
          ' no leading digits gives 0.
          ProjectEdit.SizeInfoDec(SizeList, Val(SrcXmlNode.Attributes.GetNamedItem("Width").Value), Val(SrcXmlNode.Attributes.GetNamedItem("Height").Value))

          '書込んだXMLを元のカタログから削除
          SrcXmlDocument("root").RemoveChild(SrcXmlNode)

          'XmlElementに属性追加
          DstXmlElement.Attributes.Append(AttrName)
          DstXmlElement.Attributes.Append(AttrExt)
          DstXmlElement.Attributes.Append(AttrFileSize)
          DstXmlElement.Attributes.Append(AttrWIdth)
          DstXmlElement.Attributes.Append(AttrHeight)
          DstXmlElement.Attributes.Append(AttrHidden)
          DstXmlElement.Attributes.Append(AttrHash)
          DstXmlElement.Attributes.Append(AttrKeyWord)
          DstXmlElement.Attributes.Append(AttrFlag)
          DstXmlElement.Attributes.Append(AttrPriority)
          DstXmlElement.Attributes.Append(AttrType)
          DstXmlElement.Attributes.Append(AttrGroup)
          DstXmlElement.Attributes.Append(AttrRate)
          DstXmlElement.Attributes.Append(AttrKey)
          DstXmlElement.Attributes.Append(AttrIndex)
          DstXmlElement.Attributes.Append(AttrID)
          ' The attributes are appended in a fixed order, with AlbumID and AlbumName last, so
          ' every moved entry has the same attribute layout.
          DstXmlElement.Attributes.Append(AttrAlbumName)

          '新しいXmlElementにノード追加結合
          DstXmlDocument("root").AppendChild(DstXmlElement)

          'カウンタ実行
          SrcAlbumObject = AlbumList(AlbumIndex)
          ' One move decrements the source album's Count by one, read back and stored into
          ' AlbumList in the same way as the tag and keyword counters.
          SrcAlbumObject.Count -= 1
          AlbumList(AlbumIndex) = SrcAlbumObject

        End If
      End If
    Next

    'カタログ保存
    SrcXmlDocument.Save(SrcCatalogPath)
    ' The catalogs are written before the file is copied, so if the copy below throws, both
    ' catalogs already reflect the move.
    DstXmlDocument.Save(DstCatalogPath)

    'ファイル移動
    FileCopy(SrcFolderPath + "/" + SrcFileName, DstFolderPath + "/" + DstFileName)
    ' The copy and delete run whether or not a matching entry was found; the file is renamed to
    ' DstFileName on the way.
    Kill(SrcFolderPath + "/" + SrcFileName)
    ' The thumbnail is moved only when one exists and, like the main file, receives the new name.
    If File.Exists(Replace(SrcFolderPath, "library", "thumb") + "/" + SrcFileName) Then
      FileCopy(Replace(SrcFolderPath, "library", "thumb") + "/" + SrcFileName, Replace(DstFolderPath, "library", "thumb") + "/" + DstFileName)
      Kill(Replace(SrcFolderPath, "library", "thumb") + "/" + SrcFileName)
    End If
  End Sub
  ''' <summary>
  ''' Moves one entry between documents the caller already loaded, keeping SrcFileName at the
  ''' destination. It neither creates folders nor saves, so the caller must prepare
  ''' library/DelFolderID/DstFolderID and its thumb counterpart and save both documents afterwards.
  ''' </summary>
  Private Sub MoveFileInfoOnLibraryByTrush(ByRef SrcXmlDocument As XmlDocument, ByRef DstXmlDocument As XmlDocument, ByVal SrcFolderPath As String, ByVal SrcFolderID As String, ByVal SrcFileName As String, _
                                           ByVal DstFolderPath As String, ByVal DstFolderID As String, ByVal DelFolderID As String)

    Dim SrcXmlNode As XmlNode
    Dim SrcAlbumID, SrcAlbumName As String
    Dim AttrID As XmlAttribute
    Dim AttrName As XmlAttribute
    Dim AttrExt As XmlAttribute
    Dim AttrFileSize As XmlAttribute
    Dim AttrFlag As XmlAttribute
    Dim AttrGroup As XmlAttribute
    Dim AttrHash As XmlAttribute
    Dim AttrHidden As XmlAttribute
    Dim AttrKey As XmlAttribute
    Dim AttrIndex As XmlAttribute
    Dim AttrKeyWord As XmlAttribute
    Dim AttrAlbumName As XmlAttribute
    Dim AttrPriority As XmlAttribute
    Dim AttrRate As XmlAttribute
    Dim AttrType As XmlAttribute
    Dim AttrWIdth As XmlAttribute
    Dim AttrHeight As XmlAttribute
    Dim DstXmlElement As XmlElement
    Dim AlbumIndex As Integer
    Dim SrcAlbumObject As AlbumInfo
    Dim SrcKeywordObject As KeywordInfo
    Dim SrcTagObject As TagInfo

    SrcFolderPath = SrcFolderPath + "/" + SrcFolderID

    ' The paths are built as in the other overload, so both overloads address the same folders for
    ' the same IDs.
    DstFolderPath = DstFolderPath + "/library/" + DelFolderID + "/" + DstFolderID

    For Each SrcXmlNode In SrcXmlDocument("root")
      If SrcXmlNode.Name = "file" Then
        '該当ファイル発見
        If StrComp(SrcXmlNode.Attributes.GetNamedItem("Name").Value, SrcFileName) = 0 Then
          'まずコピーだけ行う
          Try
            ' Here the file is moved before any catalog change; a missing source file skips the
            ' copy, yet the entry is still moved below.
            If File.Exists(SrcFolderPath + "/" + SrcFileName) Then
              FileCopy(SrcFolderPath + "/" + SrcFileName, DstFolderPath + "/" + SrcFileName)
              Kill(SrcFolderPath + "/" + SrcFileName)
            End If
            ' Thumbnail failures are caught and ignored, so they never stop the catalog move.
            Try
              If File.Exists(Replace(SrcFolderPath, "library", "thumb") + "/" + SrcFileName) Then
                FileCopy(Replace(SrcFolderPath, "library", "thumb") + "/" + SrcFileName, Replace(DstFolderPath, "library", "thumb") + "/" + SrcFileName)
                Kill(Replace(SrcFolderPath, "library", "thumb") + "/" + SrcFileName)
              End If
            Catch Ex As Exception

            End Try
          Catch Ex As Exception
            ' A failure copying or deleting the main file leaves both documents and all counters
            ' untouched.
            Exit Sub
          End Try

          'XmlElement生成
          SrcAlbumID = SrcFolderID
          SrcAlbumName = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, SrcAlbumID)
          ' The album index is looked up per match, unlike the other overload, which takes it once
          ' before the loop.
          AlbumIndex = ProjectEdit.GetAlbumIndex(AlbumList, SrcFolderID)
          DstXmlElement = DstXmlDocument.CreateElement("file")

          'XmlAttribute生成
          AttrName = DstXmlDocument.CreateAttribute("Name") : AttrName.Value = SrcXmlNode.Attributes.GetNamedItem("Name").Value
          AttrExt = DstXmlDocument.CreateAttribute("Ext") : AttrExt.Value = SrcXmlNode.Attributes.GetNamedItem("Ext").Value
          AttrFileSize = DstXmlDocument.CreateAttribute("FileSize") : AttrFileSize.Value = SrcXmlNode.Attributes.GetNamedItem("FileSize").Value
          AttrWIdth = DstXmlDocument.CreateAttribute("Width") : AttrWIdth.Value = SrcXmlNode.Attributes.GetNamedItem("Width").Value
          AttrHeight = DstXmlDocument.CreateAttribute("Height") : AttrHeight.Value = SrcXmlNode.Attributes.GetNamedItem("Height").Value
          AttrHidden = DstXmlDocument.CreateAttribute("Hidden") : AttrHidden.Value = SrcXmlNode.Attributes.GetNamedItem("Hidden").Value
          AttrHash = DstXmlDocument.CreateAttribute("Hash") : AttrHash.Value = SrcXmlNode.Attributes.GetNamedItem("Hash").Value
          AttrKeyWord = DstXmlDocument.CreateAttribute("KeyWord") : AttrKeyWord.Value = SrcXmlNode.Attributes.GetNamedItem("KeyWord").Value
          AttrFlag = DstXmlDocument.CreateAttribute("Flag") : AttrFlag.Value = SrcXmlNode.Attributes.GetNamedItem("Flag").Value
          AttrPriority = DstXmlDocument.CreateAttribute("Priority") : AttrPriority.Value = SrcXmlNode.Attributes.GetNamedItem("Priority").Value
          AttrType = DstXmlDocument.CreateAttribute("Type") : AttrType.Value = SrcXmlNode.Attributes.GetNamedItem("Type").Value
          AttrGroup = DstXmlDocument.CreateAttribute("Group") : AttrGroup.Value = SrcXmlNode.Attributes.GetNamedItem("Group").Value
          AttrRate = DstXmlDocument.CreateAttribute("Rate") : AttrRate.Value = SrcXmlNode.Attributes.GetNamedItem("Rate").Value
          AttrKey = DstXmlDocument.CreateAttribute("Key") : AttrKey.Value = SrcXmlNode.Attributes.GetNamedItem("Key").Value
          AttrIndex = DstXmlDocument.CreateAttribute("Index") : AttrIndex.Value = SrcXmlNode.Attributes.GetNamedItem("Index").Value

          AttrID = DstXmlDocument.CreateAttribute("AlbumID") : AttrID.Value = SrcAlbumID
          AttrAlbumName = DstXmlDocument.CreateAttribute("AlbumName") : AttrAlbumName.Value = SrcAlbumName

          'タグ
          Dim TagNodeList As IEnumerable(Of XmlNode)
          TagNodeList = From n As XmlNode In SrcXmlNode.ChildNodes.Cast(Of XmlNode)()
                        Where n.Name = "tag"

          Dim DstNextXmlElement As XmlElement
          ' Tag copying and TagList decrementing follow the same rules as in the path-based
          ' overload.
          For Each SrcNextXmlElement As XmlElement In TagNodeList
            If SrcNextXmlElement.Name = "tag" Then
              DstNextXmlElement = DstXmlDocument.CreateElement("tag")
              DstNextXmlElement.InnerText = SrcNextXmlElement.InnerText
              DstXmlElement.AppendChild(DstNextXmlElement)

              For j As Integer = 0 To TagList.Count - 1
                If TagList(j).TagName = SrcNextXmlElement.InnerText Then
                  SrcTagObject = TagList(j)
                  SrcTagObject.Count -= 1
                  TagList(j) = SrcTagObject
                  CoreModules.TagIndexCatalogDel(CurrentProjectIndexFolder, TagList, SrcTagObject.TagName, SrcAlbumID, SrcFileName)
                  Exit For
                End If
              Next
            End If
          Next

          ' Keyword counting follows the same rules: empty keywords count against KeywordList(0),
          ' others against the first entry with the same Value.
          If Len(AttrKeyWord.Value) = 0 Then
            SrcKeywordObject = KeywordList(0)
            SrcKeywordObject.Count -= 1
            KeywordList(0) = SrcKeywordObject
          Else
            For j As Integer = 0 To KeywordList.Count - 1
              If KeywordList(j).Value = AttrKeyWord.Value Then
                SrcKeywordObject = KeywordList(j)
                SrcKeywordObject.Count -= 1
                KeywordList(j) = SrcKeywordObject
                CoreModules.KeywordIndexCatalogDel(CurrentProjectIndexFolder, KeywordList, SrcKeywordObject.Value, SrcFolderID, SrcFileName)
                Exit For
              End If
            Next
          End If

          'カウンタ減らしと該当アルバムインデックスofexifカタログから削除
          ProjectEdit.ExtInfoDec(ExtList, SrcXmlNode.Attributes.GetNamedItem("Ext").Value)
          ' Extension and size counters are decremented from the source attributes before the
          ' source node is removed.
          ProjectEdit.SizeInfoDec(SizeList, Val(SrcXmlNode.Attributes.GetNamedItem("Width").Value), Val(SrcXmlNode.Attributes.GetNamedItem("Height").Value))

          '書込んだXMLを元のカタログから削除
          SrcXmlDocument("root").RemoveChild(SrcXmlNode)

          'XmlElementに属性追加
          DstXmlElement.Attributes.Append(AttrName)
          DstXmlElement.Attributes.Append(AttrExt)
          DstXmlElement.Attributes.Append(AttrFileSize)
          DstXmlElement.Attributes.Append(AttrWIdth)
          DstXmlElement.Attributes.Append(AttrHeight)
          DstXmlElement.Attributes.Append(AttrHidden)
          DstXmlElement.Attributes.Append(AttrHash)
          DstXmlElement.Attributes.Append(AttrKeyWord)
          DstXmlElement.Attributes.Append(AttrFlag)
          DstXmlElement.Attributes.Append(AttrPriority)
          DstXmlElement.Attributes.Append(AttrType)
          DstXmlElement.Attributes.Append(AttrGroup)
          DstXmlElement.Attributes.Append(AttrRate)
          DstXmlElement.Attributes.Append(AttrKey)
          DstXmlElement.Attributes.Append(AttrIndex)
          DstXmlElement.Attributes.Append(AttrID)
          DstXmlElement.Attributes.Append(AttrAlbumName)

          '新しいXmlElementにノード追加結合
          DstXmlDocument("root").AppendChild(DstXmlElement)

          'カウンタ実行
          SrcAlbumObject = AlbumList(AlbumIndex)
          ' The album counter is decremented last, after the new element is appended to the
          ' destination root.
          SrcAlbumObject.Count -= 1
          AlbumList(AlbumIndex) = SrcAlbumObject

        End If
      End If
    Next

  End Sub
#End Region
#End Region
#End Region
#Region "検索タグ生成関係"
#End Region
End Class
