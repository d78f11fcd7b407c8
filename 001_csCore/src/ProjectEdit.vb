' Loads and saves the project's XML list files in a data folder and a few sibling folders. It also
' builds csFileInfo records from catalog and link-hash nodes and keeps per-extension and per-size
' counters. Each loader first replaces the ByRef list (or the shared NetLists) with a new one, so
' a missing file yields an empty or placeholder list. Each writer ensures the folder and file
' exist, loads the file, clears root and rebuilds it from the list, so list order becomes file
' order. Group lists carry a "none" placeholder at index 0: loaders add it, writers skip it, and
' records with an empty Group are mapped to it.
Imports csCore.CoreModules

Public Module ProjectEdit
#Region "表示新規設定たちの読み込み関数群"

#Region "アルバムグループの読み込み"
  ''' <summary>アルバムグループの読み込み</summary>
  ''' <param name="DataFolderPath">データフォルダー(projectfolder/data)のパス</param>
  ''' <param name="AlbumGroupList">アルバムグループの設定を格納するアルバムグループリスト</param>
  ''' <returns>読み込みが成功したか</returns>
  ''' <remarks>読み込みが失敗した場合にも初期アルバムグループを設定する</remarks>
  Public Function LoadAlbumGroupInfo(ByVal DataFolderPath As String, ByRef AlbumGroupList As List(Of AlbumGroupInfo)) As Boolean
    Dim wAlbumGroupPath As String = DataFolderPath & "/albumgroup.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wAGI As AlbumGroupInfo
    Dim wNode As Xml.XmlNode

    ' The placeholder group "none" is added before the file check, so even a missing
    ' albumgroup.xif yields a one-item list. LoadAlbumInfo turns an empty Group into "none", so
    ' every album refers to an entry that exists in this list.
    AlbumGroupList = New List(Of AlbumGroupInfo)
    wAGI = New AlbumGroupInfo
    wAGI.ID = "none"
    wAGI.Name = "(未設定)"
    AlbumGroupList.Add(wAGI)

    ' Returns False when the file is missing; the list then holds only the placeholder.
    If IO.File.Exists(wAlbumGroupPath) = False Then Return False

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wAlbumGroupPath)

    ' Only direct children of root named albumgroup are read and other nodes are skipped. ID and
    ' Name are required: a missing attribute makes GetNamedItem return Nothing, and reading its
    ' Value throws out of the method.
    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "albumgroup" Then
        wAGI = New AlbumGroupInfo
        wAGI.ID = wNode.Attributes.GetNamedItem("ID").Value()
        wAGI.Name = wNode.Attributes.GetNamedItem("Name").Value()
        AlbumGroupList.Add(wAGI)
      End If
    Next

  End Function
#End Region

#Region "表示アルバムリストの読み込み"
  ''' <summary>表示アルバムリストの読み込み</summary>
  ''' <param name="DataFolderPath">dataフォルダーのパス</param>
  Public Function LoadAlbumInfo(ByVal DataFolderPath As String, ByRef AlbumList As List(Of AlbumInfo)) As Boolean
    Dim wAlbumPath As String = DataFolderPath & "/album.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wAI As AlbumInfo

    ' The list is replaced before the existence check, so a missing album.xif gives an empty list
    ' and False; album lists have no placeholder entry.
    AlbumList = New List(Of AlbumInfo)

    If IO.File.Exists(wAlbumPath) = False Then Return False

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wAlbumPath)

    ' AlbumName, DirectoryName, SourceFolder and LastDispFile have no Try and must be present.
    ' Every other attribute sits in its own Try, so a missing or unconvertible value falls back to
    ' a default instead of aborting the whole load.
    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "album" Then
        wAI = New AlbumInfo
        wAI.AlbumName = wNode.Attributes.GetNamedItem("AlbumName").Value()
        wAI.DirectoryName = wNode.Attributes.GetNamedItem("DirectoryName").Value()
        wAI.SourceFolder = wNode.Attributes.GetNamedItem("SourceFolder").Value()
        ' A missing KeyPicture leaves the field at whatever a new AlbumInfo holds.
        Try
          wAI.KeyPicture = wNode.Attributes.GetNamedItem("KeyPicture").Value
        Catch ex As Exception

        End Try
        ' The text is converted to Boolean implicitly, so both "True" and "true" work. A missing
        ' attribute or text such as "yes" throws here, and the flag falls back to True.
        Try
          wAI.LibraryVisible = wNode.Attributes.GetNamedItem("LibraryVisible").Value
        Catch ex As Exception
          wAI.LibraryVisible = True
        End Try
        Try
          wAI.ListVisible = wNode.Attributes.GetNamedItem("ListVisible").Value
        Catch ex As Exception
          wAI.ListVisible = True
        End Try
        Try
          ' View options are stored as the enum's numeric value, and CType turns that numeric text
          ' back into the enum. AddAlbumInfo writes no ViewMode, so a newly added album always
          ' takes the Page fallback here.
          wAI.ImageViewOption.ViewMode = CType(wNode.Attributes.GetNamedItem("ViewMode").Value, pvViewMode)
        Catch ex As Exception
          wAI.ImageViewOption.ViewMode = pvViewMode.Page
        End Try
        Try
          ' AddAlbumInfo stores Double for new albums; Single is used only when the attribute is
          ' missing or not a valid number.
          wAI.ImageViewOption.ViewStyle = CType(wNode.Attributes.GetNamedItem("ViewStyle").Value, pvViewStyle)
        Catch ex As Exception
          wAI.ImageViewOption.ViewStyle = pvViewStyle.Single
        End Try
        Try
          wAI.ImageViewOption.ViewScrollMode = CType(wNode.Attributes.GetNamedItem("ViewScrollMode").Value, pvViewScrollMode)
        Catch ex As Exception
          wAI.ImageViewOption.ViewScrollMode = pvViewScrollMode.Page
        End Try
        Try
          wAI.ImageViewOption.ViewCource = CType(wNode.Attributes.GetNamedItem("ViewCource").Value, pvViewCource)
        Catch ex As Exception
          wAI.ImageViewOption.ViewCource = pvViewCource.LeftToRight
        End Try
        Try
          ' WriteAlbumInfo writes this flag in lowercase ("false"), while AddAlbumInfo writes
          ' "False". The conversion accepts either form.
          wAI.ImageViewOption.ViewThumbnailDisp = CType(wNode.Attributes.GetNamedItem("ViewThumbnailDisp").Value, Boolean)
        Catch ex As Exception
          wAI.ImageViewOption.ViewThumbnailDisp = False
        End Try
        Try
          wAI.ImageViewOption.ViewThumbnailPosition = CType(wNode.Attributes.GetNamedItem("ViewThumbnailPosition").Value, pvThumbnailPosition)
        Catch ex As Exception
          wAI.ImageViewOption.ViewThumbnailPosition = pvThumbnailPosition.Bottom
        End Try
        Try
          wAI.ImageViewOption.ViewBookmarkDisp = CType(wNode.Attributes.GetNamedItem("ViewBookmarkDisp").Value, Boolean)
        Catch ex As Exception
          wAI.ImageViewOption.ViewBookmarkDisp = False
        End Try
        wAI.LastDispFile = wNode.Attributes.GetNamedItem("LastDispFile").Value
        Try
          ' Count text such as "12" converts to 12; missing or non-numeric text gives 0.
          wAI.Count = wNode.Attributes.GetNamedItem("Count").Value
        Catch ex As Exception
          wAI.Count = 0
        End Try
        Try
          ' Only the strings "album" and "linkalbum" are recognised. Any other value, and a
          ' missing attribute, both give Album, the same mapping WriteAlbumInfo uses in reverse.
          Select Case wNode.Attributes.GetNamedItem("Type").Value
            Case "album"
              wAI.Type = AlbumTypeInfo.Album
            Case "linkalbum"
              wAI.Type = AlbumTypeInfo.LinkAlbum
            Case Else
              wAI.Type = AlbumTypeInfo.Album
          End Select
        Catch ex As Exception
          wAI.Type = AlbumTypeInfo.Album
        End Try
        Try
          wAI.Memo = wNode.Attributes.GetNamedItem("Memo").Value
        Catch ex As Exception
          wAI.Memo = ""
        End Try
        Try
          ' GroupID stays empty when Group is missing. The next line then turns empty into "none",
          ' the ID of the placeholder added by LoadAlbumGroupInfo.
          wAI.GroupID = wNode.Attributes.GetNamedItem("Group").Value
        Catch ex As Exception
        End Try
        If Len(wAI.GroupID) = 0 Then wAI.GroupID = "none"
        Try
          ' A missing Kana leaves KanaName at its initial value.
          wAI.KanaName = wNode.Attributes.GetNamedItem("Kana").Value
        Catch ex As Exception
        End Try
        If Len(wAI.GroupID) = 0 Then wAI.KanaName = ""
        'LCM
        Try
          ' UseLCM is set only when the text equals "true", the lowercase form that AddAlbumInfo
          ' and WriteAlbumInfo write; a missing attribute gives False.
          If wNode.Attributes.GetNamedItem("LCM").Value = "true" Then
            wAI.UseLCM = True
          Else
            wAI.UseLCM = False
          End If
        Catch ex As Exception
          wAI.UseLCM = False
        End Try
        AlbumList.Add(wAI)
      End If
    Next

  End Function
#End Region

#Region "アルバムタググループの読み込み"
  Public Function LoadTagGroupInfo(ByVal DataFolderPath As String, ByRef TagGroupList As List(Of TagGroupInfo)) As Boolean
    Dim wTagGroupPath As String = DataFolderPath & "/taggroup.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wTGI As TagGroupInfo
    Dim wNode As Xml.XmlNode

    ' Same scheme as LoadAlbumGroupInfo: the "none" placeholder goes in first at index 0, where
    ' WriteTagGroupInfo expects it and skips it.
    TagGroupList = New List(Of TagGroupInfo)
    wTGI = New TagGroupInfo
    wTGI.ID = "none"
    wTGI.Name = "(未設定)"
    TagGroupList.Add(wTGI)

    If IO.File.Exists(wTagGroupPath) = False Then Return False

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wTagGroupPath)

    ' ID and Name are required on each taggroup element.
    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "taggroup" Then
        wTGI = New TagGroupInfo
        wTGI.ID = wNode.Attributes.GetNamedItem("ID").Value()
        wTGI.Name = wNode.Attributes.GetNamedItem("Name").Value()
        TagGroupList.Add(wTGI)
      End If
    Next

  End Function
#End Region

#Region "アルバムタグの読み込み"
  Public Function LoadTagInfo(ByVal DataFolderPath As String, _
             ByRef TagList As List(Of TagInfo), _
             Optional ByVal IndexFolderPath As String = "") As Boolean

    Dim wTagPath As String = DataFolderPath & "/tag.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wTGI As TagInfo
    Dim wCnt As Integer
    Dim wLinkTagInfo As TagInfo
    Dim wChildNode As Xml.XmlNode

    TagList = New List(Of TagInfo)

    ' A missing tag.xif yields a single "{無し}" entry rather than an empty list. "{無し}" is also the
    ' tag name given to files that carry no tags, so the list always offers that name.
    If IO.File.Exists(wTagPath) = False Then
      wTGI = New TagInfo
      wTGI.TagName = "{無し}"
      TagList.Add(wTGI)
      Return False
    End If

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wTagPath)

    wCnt = 0
    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "tag" Then
        wTGI = New TagInfo
        wTGI.TagName = wNode.Attributes.GetNamedItem("TagName").Value()
        ' TagName and Count are required. Count goes through CInt, so non-numeric text throws out
        ' of the load.
        wTGI.Count = CInt(wNode.Attributes.GetNamedItem("Count").Value())
        ' The "{無し}" entry never gets an ID or an index catalog. Every other tag keeps its stored
        ' ID or, when an index folder is given, receives a new one.
        If wTGI.TagName <> "{無し}" Then
          '以下はすでにIDをもっている
          Try
            wTGI.TagID = wNode.Attributes.GetNamedItem("ID").Value()
          Catch ex As Exception
          End Try
          '以下はIDがまだない
          If Len(IndexFolderPath) <> 0 AndAlso Len(wTGI.TagID) = 0 Then
            ' The new ID is the current local time written with dot separators down to
            ' milliseconds. It exists only in memory until WriteTagInfo saves this list back to
            ' tag.xif.
            wTGI.TagID = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")
            If IO.Directory.Exists(IndexFolderPath & "/tag") = False Then
              IO.Directory.CreateDirectory(IndexFolderPath & "/tag")
            End If
            ' A catalog named after the new ID is opened and closed under IndexFolderPath/tag. The
            ' folder is created first because it may not exist yet.
            Dim wCatalogEdit As New CatalogEdit(IndexFolderPath & "/tag", wTGI.TagID, ".xif")
            wCatalogEdit.Open(True)
            wCatalogEdit.Close()
          End If
        End If
        '補助情報の読み込み
        Try
          ' KeyPicture, Group and Kana are optional. LibraryVisible and ListVisible default to
          ' True, and LastDispFile is required.
          wTGI.KeyPicture = wNode.Attributes.GetNamedItem("KeyPicture").Value()
        Catch ex As Exception
        End Try
        Try
          wTGI.LibraryVisible = wNode.Attributes.GetNamedItem("LibraryVisible").Value()
        Catch ex As Exception
          wTGI.LibraryVisible = True
        End Try
        Try
          wTGI.ListVisible = wNode.Attributes.GetNamedItem("ListVisible").Value()
        Catch ex As Exception
          wTGI.ListVisible = True
        End Try
        ' LastDispFile has no Try: a tag element without it throws out of the load.
        wTGI.LastDispFile = wNode.Attributes.GetNamedItem("LastDispFile").Value()
        Try
          wTGI.Memo = wNode.Attributes.GetNamedItem("Memo").Value()
        Catch ex As Exception
          wTGI.Memo = ""
        End Try
        Try
          wTGI.GroupID = wNode.Attributes.GetNamedItem("Group").Value
        Catch ex As Exception
        End Try
        ' An empty or missing Group becomes "none", matching the placeholder added by
        ' LoadTagGroupInfo.
        If Len(wTGI.GroupID) = 0 Then wTGI.GroupID = "none"
        Try
          wTGI.KanaName = wNode.Attributes.GetNamedItem("Kana").Value
        Catch ex As Exception
        End Try
        ' Linked tags are nested tag elements whose text is the tag name. Only TagName is filled
        ' in, so callers must look up the full TagInfo by name. WriteTagInfo writes them back in
        ' the same nested form.
        wTGI.LinkTag = New List(Of TagInfo)
        For Each wChildNode In wNode.ChildNodes
          Select Case wChildNode.Name
            Case "tag"
              wLinkTagInfo = New TagInfo
              wLinkTagInfo.TagName = wChildNode.InnerText
              wTGI.LinkTag.Add(wLinkTagInfo)
          End Select
        Next
        TagList.Add(wTGI)
        wCnt += 1
      End If
    Next

  End Function
#End Region

#Region "キュー種別グループの読み込み"
  Public Function LoadQueueGroupInfo(ByVal DataFolderPath As String, ByRef QueueGroupList As List(Of QueueGroupInfo)) As Boolean
    Dim wQueueGroupPath As String = DataFolderPath & "/queuegroup.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wQGI As QueueGroupInfo
    Dim wNode As Xml.XmlNode

    ' Same placeholder scheme as the other group loaders; WriteQueueGroupInfo skips index 0.
    QueueGroupList = New List(Of QueueGroupInfo)
    wQGI = New QueueGroupInfo
    wQGI.ID = "none"
    wQGI.Name = "(未設定)"
    QueueGroupList.Add(wQGI)

    If IO.File.Exists(wQueueGroupPath) = False Then Return False

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wQueueGroupPath)

    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "queuegroup" Then
        wQGI = New QueueGroupInfo
        wQGI.ID = wNode.Attributes.GetNamedItem("ID").Value()
        wQGI.Name = wNode.Attributes.GetNamedItem("Name").Value()
        QueueGroupList.Add(wQGI)
      End If
    Next
  End Function
#End Region

#Region "キューの読み込み"
  Public Function LoadQueueInfo(ByVal DataFolderPath As String, _
                                ByRef QueueList As List(Of QueueInfo), _
                                Optional ByVal IndexFolderPath As String = "") As Boolean

    Dim wTagPath As String = DataFolderPath & "/queue.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wQI As QueueInfo
    Dim wCnt As Integer

    ' No placeholder here: a missing queue.xif gives an empty list and False.
    QueueList = New List(Of QueueInfo)

    If IO.File.Exists(wTagPath) = False Then Return False

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wTagPath)

    wCnt = 0
    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "queue" Then
        wQI = New QueueInfo
        ' Every queue attribute is required, including KeyPicture, Memo and Group, and an element
        ' lacking any of them throws. The visibility flags convert implicitly from the
        ' "True"/"False" text that WriteQueueInfo writes.
        wQI.QueueID = wNode.Attributes.GetNamedItem("ID").Value()
        wQI.QueueName = wNode.Attributes.GetNamedItem("Name").Value()
        wQI.Count = CInt(wNode.Attributes.GetNamedItem("Count").Value())
        wQI.LibraryVisible = wNode.Attributes.GetNamedItem("LibraryVisible").Value()
        wQI.ListVisible = wNode.Attributes.GetNamedItem("ListVisible").Value()
        wQI.KeyPicture = wNode.Attributes.GetNamedItem("KeyPicture").Value()
        wQI.Memo = wNode.Attributes.GetNamedItem("Memo").Value()
        wQI.GroupID = wNode.Attributes.GetNamedItem("Group").Value()
        QueueList.Add(wQI)
        wCnt += 1
      End If
    Next

  End Function
#End Region

#Region "キーワードの読み込み"
  Public Function LoadKeywordInfo(ByVal DataFolderPath As String, _
                                  ByRef KeywordList As List(Of KeywordInfo), _
                                  Optional ByVal IndexFolderPath As String = "") As Boolean
    Dim wKeywordPath As String = DataFolderPath & "/keyword.xif"
    Dim XMLDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wFI As KeywordInfo
    Dim wCnt As Integer

    KeywordList = New List(Of KeywordInfo)

    ' A missing keyword.xif gives one "{無し}" entry, as LoadTagInfo does for tags.
    If IO.File.Exists(wKeywordPath) = False Then
      wFI = New KeywordInfo
      wFI.Value = "{無し}"
      KeywordList.Add(wFI)
      Return False
    End If

    XMLDocument = New Xml.XmlDocument
    XMLDocument.Load(wKeywordPath)

    wCnt = 0
    For Each wNode In XMLDocument.Item("root")
      If wNode.Name = "keyword" Then
        wFI = New KeywordInfo
        ' Value, Count, ID, KeyPicture and LastDispFile are required. Only the two visibility
        ' flags fall back to True.
        wFI.Value = wNode.Attributes.GetNamedItem("Value").Value()
        wFI.Count = CInt(wNode.Attributes.GetNamedItem("Count").Value())
        wFI.ID = wNode.Attributes.GetNamedItem("ID").Value()
        wFI.KeyPicture = wNode.Attributes.GetNamedItem("KeyPicture").Value()
        Try
          wFI.LibraryVisible = wNode.Attributes.GetNamedItem("LibraryVisible").Value()
        Catch ex As Exception
          wFI.LibraryVisible = True
        End Try
        Try
          wFI.ListVisible = wNode.Attributes.GetNamedItem("ListVisible").Value()
        Catch ex As Exception
          wFI.ListVisible = True
        End Try
        wFI.LastDispFile = wNode.Attributes.GetNamedItem("LastDispFile").Value
        KeywordList.Add(wFI)
        wCnt += 1
      End If
    Next

  End Function
#End Region

#Region "拡張子の読み込み"
  Public Function LoadExtInfo(ByVal DataFolderPath As String, ByRef ExtList As List(Of ExtInfo)) As Boolean
    Dim wExtPath As String = DataFolderPath & "/ext.xif"
    Dim XMLDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wEI As ExtInfo

    ' A missing ext.xif gives an empty list and False. ExtName and Count are required on each
    ' element, and Count goes through CInt.
    ExtList = New List(Of ExtInfo)

    If IO.File.Exists(wExtPath) = False Then Return False

    XMLDocument = New Xml.XmlDocument
    XMLDocument.Load(wExtPath)

    For Each wNode In XMLDocument.Item("root")
      If wNode.Name = "ext" Then
        wEI = New ExtInfo
        wEI.ExtName = wNode.Attributes.GetNamedItem("ExtName").Value()
        wEI.Count = CInt(wNode.Attributes.GetNamedItem("Count").Value())
        ExtList.Add(wEI)
      End If
    Next
  End Function
#End Region

#Region "解像度ファイルの読み込み"
  Public Function LoadSizeInfo(ByVal DataFolderPath As String, ByRef SizeList As List(Of SizeInfo)) As Boolean
    Dim wSizePath As String = DataFolderPath & "/size.xif"
    Dim XMLDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wSI As SizeInfo

    SizeList = New List(Of SizeInfo)

    If IO.File.Exists(wSizePath) = False Then Return False

    XMLDocument = New Xml.XmlDocument
    XMLDocument.Load(wSizePath)

    For Each wNode In XMLDocument.Item("root")
      If wNode.Name = "size" Then
        wSI = New SizeInfo
        ' SizeName is read as stored. SizeInfoInc and SizeInfoDec find entries by this name, so it
        ' must have the "(W x H)" form they build. Width, Height and Count go through CInt and
        ' must be integer text.
        wSI.SizeName = wNode.Attributes.GetNamedItem("SizeName").Value()
        wSI.Width = CInt(wNode.Attributes.GetNamedItem("Width").Value())
        wSI.Height = CInt(wNode.Attributes.GetNamedItem("Height").Value())
        wSI.Count = CInt(wNode.Attributes.GetNamedItem("Count").Value())
        SizeList.Add(wSI)
      End If
    Next

    ' True is reached only when the file existed and every element parsed without throwing.
    Return True
  End Function
#End Region

#Region "タグキーマップリストの読み込み"
  ''' <summary>指定パスからtagkeymapのリストを読み込む</summary>
  ''' <param name="TagKeymapPath">TagKeyMapフォルダーのパス</param>
  ''' <param name="TagKeymapList">tagkeymapのリスト</param>
  ''' <returns>読み込みに成功したか</returns>
  Public Function LoadTagKeymapListInfo(ByVal TagKeymapPath As String, ByRef TagKeymapList As List(Of TagKeymapInfo)) As Boolean
    ' The list lives in list.xif inside the given folder, one tk element per keymap. All four
    ' attributes are required; Type is assigned from the text as it stands.
    Dim wTagKeymapListPath As String = TagKeymapPath & "/list.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wTKI As TagKeymapInfo

    TagKeymapList = New List(Of TagKeymapInfo)

    '読み込みデータがない場合
    If IO.File.Exists(wTagKeymapListPath) = False Then Return False

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wTagKeymapListPath)
    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "tk" Then
        wTKI = New TagKeymapInfo
        wTKI.Name = wNode.Attributes.GetNamedItem("Name").Value()
        wTKI.DisplayName = wNode.Attributes.GetNamedItem("DisplayName").Value()
        wTKI.FileName = wNode.Attributes.GetNamedItem("FileName").Value()
        wTKI.Type = wNode.Attributes.GetNamedItem("Type").Value()
        TagKeymapList.Add(wTKI)
      End If
    Next

    ' True only when the file existed and every tk element parsed.
    Return True
  End Function
#End Region

#Region "タグクリッカー関連の読み込み"
  ''' <summary>指定パスからtagclickerのリストを読み込む</summary>
  ''' <param name="TagClickerPath">TagClickerフォルダーのパス</param>
  ''' <param name="TagClickerList">tagclickerのリスト</param>
  ''' <returns>読み込みに成功したか</returns>
  Public Function LoadTagClickerListInfo(ByVal TagClickerPath As String, ByRef TagClickerList As List(Of TagClickerInfo)) As Boolean
    ' Same layout as the keymap list, but with tc elements. All four attributes are required.
    Dim wTagClickerListPath As String = TagClickerPath & "/list.xif"
    Dim wXmlDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wTCI As TagClickerInfo

    TagClickerList = New List(Of TagClickerInfo)

    '読み込みデータがない場合
    If IO.File.Exists(wTagClickerListPath) = False Then Return False

    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wTagClickerListPath)
    For Each wNode In wXmlDocument.Item("root")
      If wNode.Name = "tc" Then
        wTCI = New TagClickerInfo
        wTCI.Name = wNode.Attributes.GetNamedItem("Name").Value()
        wTCI.DisplayName = wNode.Attributes.GetNamedItem("DisplayName").Value()
        wTCI.FileName = wNode.Attributes.GetNamedItem("FileName").Value()
        wTCI.Type = wNode.Attributes.GetNamedItem("Type").Value()
        TagClickerList.Add(wTCI)
      End If
    Next

    Return True
  End Function
#End Region

#Region "NETLISTの読み込み"
  ''' <summary>指定パスからNETLISTを読み込む</summary>
  ''' <param name="NetFolderPath">NETフォルダーのパス</param>
  ''' <returns>読み込みに成功したか</returns>
  Public Function LoadNetListInfo(ByVal NetFolderPath As String) As Boolean

    Dim wNetListPath As String = NetFolderPath & "/netlists.xaf"

    Dim xDoc As Xml.XmlDocument
    Dim xNode As Xml.XmlNode
    Dim wNL As NetListInfo
    ' This loader fills the shared GlobalResource.NetLists instead of a ByRef list. The list is
    ' replaced before the file check, so a missing netlists.xaf leaves every reader of NetLists
    ' with an empty list.
    GlobalResource.NetLists = New List(Of NetListInfo)

    '設定がまだない場合
    If IO.File.Exists(wNetListPath) = False Then Return False

    xDoc = New Xml.XmlDocument
    xDoc.Load(wNetListPath)
    For Each xNode In xDoc.Item("root")
      ' Each flag is True only for the text "true", and any other value gives False. All nine
      ' attributes are required.
      If xNode.Name = "setting" Then
        wNL = New NetListInfo
        wNL.ID = xNode.Attributes.GetNamedItem("ID").Value()
        wNL.Name = xNode.Attributes.GetNamedItem("Name").Value()
        wNL.URL = xNode.Attributes.GetNamedItem("Url").Value()
        If xNode.Attributes.GetNamedItem("isTagList").Value() = "true" Then
          wNL.isTagList = True
        Else
          wNL.isTagList = False
        End If
        wNL.TagListURL = xNode.Attributes.GetNamedItem("TagListURL").Value()
        If xNode.Attributes.GetNamedItem("isOrder").Value() = "true" Then
          wNL.isOrder = True
        Else
          wNL.isOrder = False
        End If
        wNL.OrderParam = xNode.Attributes.GetNamedItem("OrderParam").Value()
        If xNode.Attributes.GetNamedItem("isSizeParam").Value() = "true" Then
          wNL.isSizeParam = True
        Else
          wNL.isSizeParam = False
        End If
        wNL.SizeParam = xNode.Attributes.GetNamedItem("SizeParam").Value()

        GlobalResource.NetLists.Add(wNL)
      End If
    Next

    Return True
  End Function
#End Region

#Region "ミニアルバムリストの読み込み"
  Public Function LoadMiniAlbumListInfo(ByVal MAFolderPath As String, ByRef MAList As List(Of MAInfo)) As Boolean
    Dim wMAListPath As String = MAFolderPath & "/list.xif"
    Dim xDoc As Xml.XmlDocument
    Dim xNode As Xml.XmlNode
    Dim wMAI As MAInfo

    ' Same layout as the keymap and clicker lists, with ma elements; a missing list.xif gives an
    ' empty list and False.
    MAList = New List(Of MAInfo)

    If IO.File.Exists(wMAListPath) = False Then Return False

    xDoc = New Xml.XmlDocument
    xDoc.Load(wMAListPath)
    For Each xNode In xDoc.Item("root")
      If xNode.Name = "ma" Then
        wMAI = New MAInfo
        wMAI.Name = xNode.Attributes.GetNamedItem("Name").Value()
        wMAI.DisplayName = xNode.Attributes.GetNamedItem("DisplayName").Value()
        wMAI.FileName = xNode.Attributes.GetNamedItem("FileName").Value()
        wMAI.Type = xNode.Attributes.GetNamedItem("Type").Value()
        MAList.Add(wMAI)
      End If
    Next

    Return True
  End Function
#End Region
#End Region

#Region "表示リストの追加関数群"
  Public Sub AddAlbumInfo(ByVal DataFolderPath As String, _
                          ByVal AlbumName As String, _
                          ByVal AlbumID As String, _
                          Optional ByVal AlbumType As AlbumTypeInfo = AlbumTypeInfo.Album)
    ' Appends one album record straight to album.xif without touching any in-memory AlbumList. A
    ' caller holding such a list must add the album there too, because WriteAlbumInfo rewrites the
    ' whole file from its list. No check for an existing DirectoryName is made.
    Dim wAlbumPath As String = DataFolderPath & "/album.xif"
    ' CreateNullCatalog runs before Load so Load has a file to open. Unlike the Write methods,
    ' this one does not create the data folder first.
    CreateNullCatalog(wAlbumPath)

    Dim wXmlDocument As Xml.XmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wAlbumPath)

    Dim wRoot As Xml.XmlElement
    Dim wNode As Xml.XmlAttribute

    ' Each attribute is built in wNode and then kept in its own variable, so all of them can be
    ' appended below in one fixed order.
    wRoot = wXmlDocument.CreateElement("album")

    wNode = wXmlDocument.CreateAttribute("AlbumName")
    wNode.Value = AlbumName
    Dim wAN As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("DirectoryName")
    wNode.Value = AlbumID
    Dim wDN As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("SourceFolder")
    wNode.Value = ""
    Dim wSF As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("KeyPicture")
    wNode.Value = ""
    Dim wKP As Xml.XmlAttribute = wNode : wNode = Nothing
    ' ViewMode, LibraryVisible and ListVisible are not written for a new album; LoadAlbumInfo
    ' fills them with Page, True and True.
    wNode = wXmlDocument.CreateAttribute("ViewStyle")
    ' Assigning the enum to the string Value stores its numeric text, the same form WriteAlbumInfo
    ' produces with CStr.
    wNode.Value = pvViewStyle.Double
    Dim wVS As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("ViewScrollMode")
    wNode.Value = pvViewScrollMode.Page
    Dim wVSM As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("ViewCource")
    wNode.Value = pvViewCource.LeftToRight
    Dim wVC As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("ViewThumbnailDisp")
    ' CStr(False) writes "False". LoadAlbumInfo accepts it, and WriteAlbumInfo later writes these
    ' flags in lowercase.
    wNode.Value = CStr(False)
    Dim wVTD As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("ViewThumbnailPosition")
    wNode.Value = pvThumbnailPosition.Bottom
    Dim wVTP As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("ViewBookmarkDisp")
    wNode.Value = CStr(False)
    Dim wVBD As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("LastDispFile")
    wNode.Value = ""
    Dim wLDF As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("Count")
    wNode.Value = CStr(0)
    Dim wCnt As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("Type")
    Select Case AlbumType
      Case AlbumTypeInfo.Album
        wNode.Value = "album"
      Case AlbumTypeInfo.LinkAlbum
        wNode.Value = "linkalbum"
      Case Else
        wNode.Value = "album"
    End Select
    Dim wType As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("Memo")
    wNode.Value = ""
    Dim wMemo As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("Group")
    ' A new album starts in the "none" group, with an empty memo and kana and LCM off.
    wNode.Value = "none"
    Dim wGroup As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("Kana")
    wNode.Value = ""
    Dim wKana As Xml.XmlAttribute = wNode : wNode = Nothing
    wNode = wXmlDocument.CreateAttribute("LCM")
    wNode.Value = "false"
    Dim wLCM As Xml.XmlAttribute = wNode : wNode = Nothing

    With wRoot.Attributes
      .Append(wAN)   '表示名称
      .Append(wDN)   'ディレクトリパス
      .Append(wSF)   'キャプチャー先
      .Append(wKP)
      .Append(wVS)   '画像表示スタイル
      .Append(wVSM)  '画像表示スクロール単位
      .Append(wVC)   '画像表示方向
      .Append(wVTD)   '画像表示時のサムネイル表示初期値
      .Append(wVTP)   '画像表示時のサムネイル表示位置初期値
      .Append(wVBD)   '画像表示時のブックマーク文字表示初期値
      .Append(wLDF)  '最後に表示するファイル名
      .Append(wCnt)
      .Append(wType)
      .Append(wMemo)  'アルバムメモ
      .Append(wGroup) 'グループID
      .Append(wKana)  'カナ
      .Append(wLCM)
    End With

    ' The element goes at the end of root and the file is saved at once.
    wXmlDocument("root").AppendChild(wRoot)
    wXmlDocument.Save(wAlbumPath)
  End Sub

  Public Sub WriteAlbumGroupInfo(ByVal DataFolderPath As String, ByRef AlbumGroupList As List(Of AlbumGroupInfo))
    ' Rebuilds albumgroup.xif from the list. The folder and an empty catalog are created first, so
    ' Load cannot fail on a fresh project.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wAlbumGroupPath As String = DataFolderPath & "/albumgroup.xif"
    CreateNullCatalog(wAlbumGroupPath)

    Dim wXmlDocument As Xml.XmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wAlbumGroupPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'アルバムグループ情報のリストをいったん削除
    wXmlDocument("root").RemoveAll()

    '最初のInfoは空なので無視する(インデックスNO.1から)
    If AlbumGroupList.Count <= 1 Then GoTo Write_Return
    ' Index 0 is the "none" placeholder from LoadAlbumGroupInfo and is never stored. For a
    ' three-item list only indexes 1 and 2 are written, so a list whose first item is a real group
    ' loses that group.
    For i As Integer = 1 To AlbumGroupList.Count - 1
      wAttr = wXmlDocument.CreateElement("albumgroup")
      wNode = wXmlDocument.CreateAttribute("ID")
      wNode.Value = AlbumGroupList(i).ID
      Dim WID As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Name")
      wNode.Value = AlbumGroupList(i).Name
      Dim WNM As Xml.XmlAttribute = wNode : wNode = Nothing
      With wAttr.Attributes
        .Append(WID)
        .Append(WNM)
      End With
      wXmlDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    ' Save runs even when nothing was written, which leaves an empty root and clears all stored
    ' groups.
    wXmlDocument.Save(wAlbumGroupPath)
  End Sub
  Public Sub WriteAlbumInfo(ByVal DataFolderPath As String, ByRef AlbumList As List(Of AlbumInfo))
    ' Writes every album starting at index 0, since album lists have no placeholder, and replaces
    ' all album elements in the file.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wAlbumPath As String = DataFolderPath & "/album.xif"
    CreateNullCatalog(wAlbumPath)

    Dim wXmlDocument As Xml.XmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wAlbumPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'アルバム情報のリストをいったん削除
    wXmlDocument("root").RemoveAll()

    ' An empty list still reaches Save, which empties album.xif.
    If AlbumList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To AlbumList.Count - 1
      wAttr = wXmlDocument.CreateElement("album")
      wNode = wXmlDocument.CreateAttribute("AlbumName")
      wNode.Value = AlbumList(i).AlbumName
      Dim wAN As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("DirectoryName")
      wNode.Value = AlbumList(i).DirectoryName
      Dim wDN As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("SourceFolder")
      wNode.Value = AlbumList(i).SourceFolder
      Dim wSF As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("KeyPicture")
      wNode.Value = AlbumList(i).KeyPicture
      Dim wKP As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("LibraryVisible")
      ' LibraryVisible and ListVisible are written as "True"/"False", while the two view flags
      ' below are lowercased. LoadAlbumInfo reads both forms.
      wNode.Value = CStr(AlbumList(i).LibraryVisible)
      Dim wLV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ListVisible")
      wNode.Value = CStr(AlbumList(i).ListVisible)
      Dim wSV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ViewMode")
      wNode.Value = CStr(AlbumList(i).ImageViewOption.ViewMode)
      Dim wVM As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ViewStyle")
      wNode.Value = CStr(AlbumList(i).ImageViewOption.ViewStyle)
      Dim wVS As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ViewScrollMode")
      wNode.Value = CStr(AlbumList(i).ImageViewOption.ViewScrollMode)
      Dim wVSM As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ViewCource")
      wNode.Value = CStr(AlbumList(i).ImageViewOption.ViewCource)
      Dim wVC As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ViewThumbnailDisp")
      wNode.Value = LCase(CStr(AlbumList(i).ImageViewOption.ViewThumbnailDisp))
      Dim wVTD As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ViewThumbnailPosition")
      wNode.Value = CStr(AlbumList(i).ImageViewOption.ViewThumbnailPosition)
      Dim wVTP As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ViewBookmarkDisp")
      wNode.Value = LCase(CStr(AlbumList(i).ImageViewOption.ViewBookmarkDisp))
      Dim wVBD As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("LastDispFile")
      wNode.Value = AlbumList(i).LastDispFile
      Dim wLDF As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Count")
      wNode.Value = CStr(AlbumList(i).Count)
      Dim wCount As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Type")
      ' Any type other than LinkAlbum is stored as "album", matching how LoadAlbumInfo maps
      ' unknown text back to Album.
      Select Case AlbumList(i).Type
        Case AlbumTypeInfo.Album
          wNode.Value = "album"
        Case AlbumTypeInfo.LinkAlbum
          wNode.Value = "linkalbum"
        Case Else
          wNode.Value = "album"
      End Select
      Dim wType As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Memo")
      wNode.Value = AlbumList(i).Memo
      Dim wMemo As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Group")
      wNode.Value = AlbumList(i).GroupID
      Dim wGroup As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Kana")
      wNode.Value = AlbumList(i).KanaName
      Dim wKana As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("LCM")
      ' LCM is written in lowercase because LoadAlbumInfo compares the text against "true".
      If AlbumList(i).UseLCM = True Then
        wNode.Value = "true"
      Else
        wNode.Value = "false"
      End If
      Dim wLCM As Xml.XmlAttribute = wNode : wNode = Nothing

      ' The append order fixes the attribute order in the file. Readers look attributes up by
      ' name, so the order only affects how the file looks.
      With wAttr.Attributes
        .Append(wAN)   '表示名称
        .Append(wDN)   'ディレクトリパス
        .Append(wSF)   'キャプチャー先
        .Append(wKP)
        .Append(wLV)   'ライブラリー表示
        .Append(wSV)   'リスト表示
        .Append(wVM)   '画像表示モード
        .Append(wVS)   '画像表示スタイル
        .Append(wVSM)  '画像表示スクロール単位
        .Append(wVC)   '画像表示方向
        .Append(wVTD)  '画像表示時のサムネイル表示初期値
        .Append(wVTP)   '画像表示時のサムネイル表示位置初期値
        .Append(wVBD)  '画像表示時のブックマーク文字表示初期値
        .Append(wLDF)  '最後に表示するファイル名
        .Append(wCount)
        .Append(wType)
        .Append(wMemo)  'アルバムメモ
        .Append(wGroup) 'アルバムグループ
        .Append(wKana)  'カナ
        .Append(wLCM)

      End With

      wXmlDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    wXmlDocument.Save(wAlbumPath)
  End Sub

  Public Sub WriteTagGroupInfo(ByVal DataFolderPath As String, ByRef TagGroupList As List(Of TagGroupInfo))
    ' Same rules as WriteAlbumGroupInfo: index 0 is the "none" placeholder and is skipped, and an
    ' empty or one-item list clears the file.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wTagGroupPath As String = DataFolderPath & "/taggroup.xif"
    CreateNullCatalog(wTagGroupPath)

    Dim wXmlDocument As Xml.XmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wTagGroupPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'タググループ情報のリストをいったん削除
    wXmlDocument("root").RemoveAll()

    '最初のInfoは空なので無視する(インデックスNO.1から)
    If TagGroupList.Count <= 1 Then GoTo Write_Return
    For i As Integer = 1 To TagGroupList.Count - 1
      wAttr = wXmlDocument.CreateElement("taggroup")
      wNode = wXmlDocument.CreateAttribute("ID")
      wNode.Value = TagGroupList(i).ID
      Dim WID As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Name")
      wNode.Value = TagGroupList(i).Name
      Dim WNM As Xml.XmlAttribute = wNode : wNode = Nothing
      With wAttr.Attributes
        .Append(WID)
        .Append(WNM)
      End With
      wXmlDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    wXmlDocument.Save(wTagGroupPath)
  End Sub

  Public Sub WriteTagInfo(ByVal DataFolderPath As String, ByRef TagList As List(Of TagInfo))
    ' Writes every tag, including a "{無し}" entry if the list holds one. That entry's ID is written
    ' as it stands, but LoadTagInfo never reads an ID for it.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wTagPath As String = DataFolderPath & "/tag.xif"
    CreateNullCatalog(wTagPath)

    Dim wXmlDocument As Xml.XmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wTagPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement
    Dim wLinkElement As Xml.XmlElement
    Dim j As Integer

    'タグ情報のリストをいったん削除
    wXmlDocument("root").RemoveAll()

    If TagList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To TagList.Count - 1
      wAttr = wXmlDocument.CreateElement("tag")
      wNode = wXmlDocument.CreateAttribute("TagName")
      wNode.Value = TagList(i).TagName
      Dim wTN As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Count")
      wNode.Value = CStr(TagList(i).Count)
      Dim wCount As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ID")
      ' An empty TagID is stored as an empty ID attribute. LoadTagInfo then treats the tag as
      ' having no ID and assigns one when it is given an index folder.
      wNode.Value = TagList(i).TagID
      Dim wID As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("KeyPicture")
      wNode.Value = TagList(i).KeyPicture
      Dim wKP As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("LibraryVisible")
      wNode.Value = CStr(TagList(i).LibraryVisible)
      Dim wLV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ListVisible")
      wNode.Value = CStr(TagList(i).ListVisible)
      Dim wSV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("LastDispFile")
      wNode.Value = TagList(i).LastDispFile
      Dim wLDF As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Kana")
      wNode.Value = TagList(i).KanaName
      Dim wKana As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Memo")
      wNode.Value = TagList(i).Memo
      Dim wMemo As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Group")
      wNode.Value = TagList(i).GroupID
      Dim wGroup As Xml.XmlAttribute = wNode : wNode = Nothing

      With wAttr.Attributes
        .Append(wTN)
        .Append(wCount)
        .Append(wID)
        .Append(wKP)
        .Append(wLV)
        .Append(wSV)
        .Append(wLDF)
        .Append(wKana)
        .Append(wMemo)
        .Append(wGroup)
      End With

      'リンクタグ
      If Not IsNothing(TagList(i).LinkTag) AndAlso TagList(i).LinkTag.Count <> 0 Then
        ' Linked tags are nested as child tag elements that hold only the name. A LinkTag that is
        ' Nothing or empty writes no children, and LoadTagInfo then gives an empty LinkTag list.
        For j = 0 To TagList(i).LinkTag.Count - 1
          wLinkElement = wXmlDocument.CreateElement("tag")
          wLinkElement.InnerText = TagList(i).LinkTag(j).TagName
          wAttr.AppendChild(wLinkElement)
        Next
      End If

      wXmlDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    wXmlDocument.Save(wTagPath)
  End Sub

  Public Sub WriteQueueGroupInfo(ByVal DataFolderPath As String, ByRef QueueGroupList As List(Of QueueGroupInfo))
    ' Same rules as WriteAlbumGroupInfo: the placeholder at index 0 is skipped.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wQueueGroupPath As String = DataFolderPath & "/queuegroup.xif"
    CreateNullCatalog(wQueueGroupPath)

    Dim wXmlDocument As Xml.XmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wQueueGroupPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'キューグループ情報のリストをいったん削除
    wXmlDocument("root").RemoveAll()

    '最初のInfoは空なので無視する(インデックスNO.1から)
    If QueueGroupList.Count <= 1 Then GoTo Write_Return
    For i As Integer = 1 To QueueGroupList.Count - 1
      wAttr = wXmlDocument.CreateElement("queuegroup")
      wNode = wXmlDocument.CreateAttribute("ID")
      wNode.Value = QueueGroupList(i).ID
      Dim WID As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Name")
      wNode.Value = QueueGroupList(i).Name
      Dim WNM As Xml.XmlAttribute = wNode : wNode = Nothing
      With wAttr.Attributes
        .Append(WID)
        .Append(WNM)
      End With
      wXmlDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    wXmlDocument.Save(wQueueGroupPath)
  End Sub

  Public Sub WriteQueueInfo(ByVal DataFolderPath As String, ByRef QueueList As List(Of QueueInfo))
    ' Writes all eight queue attributes. LoadQueueInfo requires every one of them, so this writer
    ' and that reader must change together.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wQueuePath As String = DataFolderPath & "/queue.xif"
    CreateNullCatalog(wQueuePath)

    Dim wXmlDocument As Xml.XmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wQueuePath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'キュー情報のリストをいったん削除
    wXmlDocument("root").RemoveAll()

    ' An empty list still saves, leaving an empty root.
    If QueueList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To QueueList.Count - 1
      wAttr = wXmlDocument.CreateElement("queue")
      wNode = wXmlDocument.CreateAttribute("ID")
      wNode.Value = QueueList(i).QueueID
      Dim wID As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Name")
      wNode.Value = QueueList(i).QueueName
      Dim wName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Count")
      wNode.Value = CStr(QueueList(i).Count)
      Dim wCount As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("LibraryVisible")
      wNode.Value = CStr(QueueList(i).LibraryVisible)
      Dim wLV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("ListVisible")
      wNode.Value = CStr(QueueList(i).ListVisible)
      Dim wSV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("KeyPicture")
      wNode.Value = QueueList(i).KeyPicture
      Dim wKP As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Memo")
      wNode.Value = QueueList(i).Memo
      Dim wMemo As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = wXmlDocument.CreateAttribute("Group")
      wNode.Value = QueueList(i).GroupID
      Dim wGroup As Xml.XmlAttribute = wNode : wNode = Nothing

      With wAttr.Attributes
        .Append(wID)
        .Append(wName)
        .Append(wCount)
        .Append(wLV)
        .Append(wSV)
        .Append(wKP)
        .Append(wMemo)
        .Append(wGroup)
      End With

      wXmlDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    wXmlDocument.Save(wQueuePath)
  End Sub

#Region "キーワード書き込み"
  Public Sub WriteKeywordInfo(ByVal DataFolderPath As String, ByRef KeywordList As List(Of KeywordInfo))
    ' Writes the seven attributes LoadKeywordInfo reads. A "{無し}" placeholder present in the list
    ' is written like any other keyword.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wKeywordPath As String = DataFolderPath & "/keyword.xif"
    CreateNullCatalog(wKeywordPath)
    Dim XMLDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    XMLDocument = New Xml.XmlDocument
    XMLDocument.Load(wKeywordPath)

    'キーワード情報のリストをいったん削除
    XMLDocument("root").RemoveAll()

    If KeywordList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To KeywordList.Count - 1
      wAttr = XMLDocument.CreateElement("keyword")
      wNode = XMLDocument.CreateAttribute("Value")
      wNode.Value = KeywordList(i).Value
      Dim wValue As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Count")
      wNode.Value = CStr(KeywordList(i).Count)
      Dim wCount As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("ID")
      wNode.Value = KeywordList(i).ID
      Dim wID As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("KeyPicture")
      wNode.Value = KeywordList(i).KeyPicture
      Dim wKP As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("LibraryVisible")
      wNode.Value = CStr(KeywordList(i).LibraryVisible)
      Dim wLV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("ListVisible")
      wNode.Value = CStr(KeywordList(i).ListVisible)
      Dim wSV As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("LastDispFile")
      wNode.Value = KeywordList(i).LastDispFile
      Dim wLDF As Xml.XmlAttribute = wNode : wNode = Nothing
      wAttr.Attributes.Append(wValue)
      wAttr.Attributes.Append(wCount)
      wAttr.Attributes.Append(wID)
      wAttr.Attributes.Append(wKP)
      wAttr.Attributes.Append(wLV)
      wAttr.Attributes.Append(wSV)
      wAttr.Attributes.Append(wLDF)
      XMLDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    XMLDocument.Save(wKeywordPath)
  End Sub

#End Region

#Region "拡張子書き込み"
  Public Sub WriteExtInfo(ByVal DataFolderPath As String, ByRef ExtList As List(Of ExtInfo))
    ' Rewrites ext.xif with one ext element per entry, including entries whose count has dropped
    ' to zero.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wExtPath As String = DataFolderPath & "/ext.xif"
    CreateNullCatalog(wExtPath)
    Dim XMLDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    XMLDocument = New Xml.XmlDocument
    XMLDocument.Load(wExtPath)

    '拡張子情報のリストをいったん削除
    XMLDocument("root").RemoveAll()

    If ExtList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To ExtList.Count - 1
      wAttr = XMLDocument.CreateElement("ext")
      wNode = XMLDocument.CreateAttribute("ExtName")
      wNode.Value = ExtList(i).ExtName
      Dim wExtName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Count")
      wNode.Value = CStr(ExtList(i).Count)
      Dim wCount As Xml.XmlAttribute = wNode : wNode = Nothing
      wAttr.Attributes.Append(wExtName)
      wAttr.Attributes.Append(wCount)
      XMLDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    XMLDocument.Save(wExtPath)
  End Sub
#End Region

#Region "解像度ファイル書き込み"
  Public Sub WriteSizeInfo(ByVal DataFolderPath As String, ByRef SizeList As List(Of SizeInfo))
    ' SizeName is stored alongside Width and Height because SizeInfoInc and SizeInfoDec find
    ' entries by name, not by the two numbers.
    If IO.Directory.Exists(DataFolderPath) = False Then IO.Directory.CreateDirectory(DataFolderPath)
    Dim wSizePath As String = DataFolderPath & "/size.xif"
    CreateNullCatalog(wSizePath)
    Dim XMLDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement
    XMLDocument = New Xml.XmlDocument
    XMLDocument.Load(wSizePath)

    '解像度情報のリストをいったん削除
    XMLDocument("root").RemoveAll()
    If SizeList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To SizeList.Count - 1
      wAttr = XMLDocument.CreateElement("size")
      wNode = XMLDocument.CreateAttribute("SizeName")
      wNode.Value = SizeList(i).SizeName
      Dim wSizeName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Width")
      wNode.Value = CStr(SizeList(i).Width)
      Dim wSW As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Height")
      wNode.Value = CStr(SizeList(i).Height)
      Dim wSH As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Count")
      wNode.Value = CStr(SizeList(i).Count)
      Dim wSC As Xml.XmlAttribute = wNode : wNode = Nothing
      wAttr.Attributes.Append(wSizeName)
      wAttr.Attributes.Append(wSW)
      wAttr.Attributes.Append(wSH)
      wAttr.Attributes.Append(wSC)
      XMLDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    XMLDocument.Save(wSizePath)
  End Sub
#End Region

#Region "タグキーマップリストの書き込み"
  Public Sub WriteTagKeymapListInfo(ByVal TagKeymapFolderPath As String, ByRef TagKeymapList As List(Of TagKeymapInfo))
    ' Mirrors LoadTagKeymapListInfo: one tk element per entry in list.xif, with the folder created
    ' if missing.
    If IO.Directory.Exists(TagKeymapFolderPath) = False Then IO.Directory.CreateDirectory(TagKeymapFolderPath)
    Dim wTagKeymapListPath As String = TagKeymapFolderPath & "/list.xif"
    CreateNullCatalog(wTagKeymapListPath)

    Dim XMLDocument As New Xml.XmlDocument
    XMLDocument.Load(wTagKeymapListPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'tagkeymap情報のリストをいったん削除
    XMLDocument("root").RemoveAll()

    If TagKeymapList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To TagKeymapList.Count - 1
      wAttr = XMLDocument.CreateElement("tk")
      wNode = XMLDocument.CreateAttribute("Name")
      wNode.Value = TagKeymapList(i).Name
      Dim wName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("DisplayName")
      wNode.Value = TagKeymapList(i).DisplayName
      Dim wDisplayName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("FileName")
      wNode.Value = TagKeymapList(i).FileName
      Dim wFileName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Type")
      wNode.Value = TagKeymapList(i).Type
      Dim wType As Xml.XmlAttribute = wNode : wNode = Nothing
      wAttr.Attributes.Append(wName)
      wAttr.Attributes.Append(wDisplayName)
      wAttr.Attributes.Append(wFileName)
      wAttr.Attributes.Append(wType)
      XMLDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    XMLDocument.Save(wTagKeymapListPath)
  End Sub
#End Region

#Region "タグクリッカーリストの書き込み"
  Public Sub WriteTagClickerListInfo(ByVal TagClickerFolderPath As String, ByRef TagClickerList As List(Of TagClickerInfo))
    ' Mirrors LoadTagClickerListInfo: one tc element per entry in list.xif.
    If IO.Directory.Exists(TagClickerFolderPath) = False Then IO.Directory.CreateDirectory(TagClickerFolderPath)
    Dim wTagClickerListPath As String = TagClickerFolderPath & "/list.xif"
    CreateNullCatalog(wTagClickerListPath)

    Dim XMLDocument As New Xml.XmlDocument
    XMLDocument.Load(wTagClickerListPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'tagclicker情報のリストをいったん削除
    XMLDocument("root").RemoveAll()

    If TagClickerList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To TagClickerList.Count - 1
      wAttr = XMLDocument.CreateElement("tc")
      wNode = XMLDocument.CreateAttribute("Name")
      wNode.Value = TagClickerList(i).Name
      Dim wName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("DisplayName")
      wNode.Value = TagClickerList(i).DisplayName
      Dim wDisplayName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("FileName")
      wNode.Value = TagClickerList(i).FileName
      Dim wFileName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Type")
      wNode.Value = TagClickerList(i).Type
      Dim wType As Xml.XmlAttribute = wNode : wNode = Nothing
      wAttr.Attributes.Append(wName)
      wAttr.Attributes.Append(wDisplayName)
      wAttr.Attributes.Append(wFileName)
      wAttr.Attributes.Append(wType)
      XMLDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    XMLDocument.Save(wTagClickerListPath)
  End Sub
#End Region

#Region "ミニアルバムリストの書き込み"
  Public Sub WriteMiniAlbumListInfo(ByVal MAFolderPath As String, ByRef MAList As List(Of MAInfo))
    ' Mirrors LoadMiniAlbumListInfo: one ma element per entry in list.xif.
    If IO.Directory.Exists(MAFolderPath) = False Then IO.Directory.CreateDirectory(MAFolderPath)
    Dim wMAListPath As String = MAFolderPath & "/list.xif"
    CreateNullCatalog(wMAListPath)

    Dim XMLDocument As New Xml.XmlDocument
    XMLDocument.Load(wMAListPath)

    Dim wNode As Xml.XmlAttribute
    Dim wAttr As Xml.XmlElement

    'ミニアルバム情報のリストをいったん削除
    XMLDocument("root").RemoveAll()

    If MAList.Count = 0 Then GoTo Write_Return
    For i As Integer = 0 To MAList.Count - 1
      wAttr = XMLDocument.CreateElement("ma")
      wNode = XMLDocument.CreateAttribute("Name")
      wNode.Value = MAList(i).Name
      Dim wName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("DisplayName")
      wNode.Value = MAList(i).DisplayName
      Dim wDisplayName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("FileName")
      wNode.Value = MAList(i).FileName
      Dim wFileName As Xml.XmlAttribute = wNode : wNode = Nothing
      wNode = XMLDocument.CreateAttribute("Type")
      wNode.Value = MAList(i).Type
      Dim wType As Xml.XmlAttribute = wNode : wNode = Nothing
      wAttr.Attributes.Append(wName)
      wAttr.Attributes.Append(wDisplayName)
      wAttr.Attributes.Append(wFileName)
      wAttr.Attributes.Append(wType)
      XMLDocument("root").AppendChild(wAttr)
    Next
Write_Return:
    XMLDocument.Save(wMAListPath)
  End Sub
#End Region

#End Region

#Region "タグ変換リストの管理"
  ''' <summary>指定パスからtagconvertのリストを読み込む</summary>
  ''' <param name="TagConvertPath">ProjectFolder/Data/tagconvertのパス</param>
  ''' <param name="TagConvertList">tagconvertを読み込むためのリスト</param>
  Public Function LoadTagConvertListInfoWithBmpList(ByVal TagConvertPath As String, ByRef TagConvertList As List(Of TagConvertInfo), ByRef BmpList As List(Of BitmapInfo)) As Boolean

    'tagconvert.xifが内包するタグをBmpListから作成
    Dim wTagConvertNameList As New List(Of String)
    ' Builds one conversion entry per distinct tag name found on the given bitmaps. It then fills
    ' NewTagName from tagconvert entries whose OldTag matches. Stored conversions for tags that no
    ' bitmap carries are not returned.
    TagConvertList = New List(Of TagConvertInfo)
    'タグ変換設定を読み込む
    Dim wTagConvertDocument As Xml.XmlDocument
    Dim wBmpInfo As BitmapInfo
    Dim wTagInfo As TagInfo
    Dim wCnt As Integer
    Dim uti As TagConvertInfo
    Dim wNode As Xml.XmlNode
    Dim i As Integer
    ' Contains keeps each name once across all bitmaps. Placeholder names such as "{無し}" are
    ' collected like any other name when a Tag list holds them.
    For Each wBmpInfo In BmpList
      For Each wTagInfo In wBmpInfo.FileInfo.Tag
        If wTagConvertNameList.Contains(wTagInfo.TagName) = False Then
          wTagConvertNameList.Add(wTagInfo.TagName)
        End If
      Next
    Next

    If wTagConvertNameList.Count <> 0 Then
      ' Sorting uses the default string comparer, so the result is in name order rather than
      ' bitmap order.
      wTagConvertNameList.Sort()
      For wCnt = 0 To wTagConvertNameList.Count - 1
        uti = New TagConvertInfo
        uti.OldTagName = wTagConvertNameList(wCnt)
        uti.NewTagName = ""
        ' Every entry starts with Import True and an empty NewTagName, which means no conversion.
        uti.Import = True
        TagConvertList.Add(uti)
      Next
    End If

    wTagConvertDocument = New Xml.XmlDocument
    ' There is no existence check before Load, so TagConvertPath must name an existing XML file
    ' with a root element.
    wTagConvertDocument.Load(TagConvertPath)
    For Each wNode In wTagConvertDocument.Item("root")
      If wNode.Name = "convert" Then
        Dim wFound As Boolean = False
        If TagConvertList.Count <> 0 Then
          ' The scan does not stop at a match: if the file held two convert elements for one
          ' OldTag, the later NewTag would win. The entry is copied out, changed and stored back,
          ' so the change reaches the list whatever kind of type TagConvertInfo is.
          For i = 0 To TagConvertList.Count - 1
            Dim wTCI As TagConvertInfo
            wTCI = TagConvertList(i)
            If wNode.Attributes.GetNamedItem("OldTag").Value = wTCI.OldTagName Then
              wTCI.NewTagName = wNode.Attributes.GetNamedItem("NewTag").Value
              TagConvertList(i) = wTCI
              wFound = True
            End If
          Next
        End If
      End If
    Next
    Return True
  End Function
  Public Function LoadTagConvertListInfo(ByVal TagConvertPath As String, ByRef TagConvertList As List(Of TagConvertInfo)) As Boolean
    ' Reads the stored conversions as they are, in file order, with no bitmap merge. Import is
    ' left at its initial value, and a missing file gives an empty list and False.
    TagConvertList = New List(Of TagConvertInfo)

    If IO.File.Exists(TagConvertPath) = False Then Return False

    '既存タグ変換リストの読み込み
    Dim wTagConvertInfoDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wTCI As TagConvertInfo
    wTagConvertInfoDocument = New Xml.XmlDocument
    wTagConvertInfoDocument.Load(TagConvertPath)
    For Each wNode In wTagConvertInfoDocument.Item("root")
      If wNode.Name = "convert" Then
        wTCI = New TagConvertInfo
        wTCI.OldTagName = wNode.Attributes.GetNamedItem("OldTag").Value
        wTCI.NewTagName = wNode.Attributes.GetNamedItem("NewTag").Value
        TagConvertList.Add(wTCI)
      End If
    Next

    Return True
  End Function
  ''' <summary>タグ変換リストの書き込み</summary>
  ''' <param name="TagConvertPath">Project/Data/tagconvertのパス</param>
  ''' <param name="TagConvertList">tagconvertのリスト</param>
  Public Sub WriteTagConvertListInfo(ByVal TagConvertPath As String, ByRef TagConvertList As List(Of TagConvertInfo))
    'タグ変換設定書き込み
    Dim wRemoveSuccess As Boolean
    Dim wTagConvertInfoDocument As Xml.XmlDocument
    wTagConvertInfoDocument = New Xml.XmlDocument
    ' The file must already exist, since Load is called without a check.
    wTagConvertInfoDocument.Load(TagConvertPath)
    ' First pass: every convert element whose OldTag matches a list entry with an empty NewTagName
    ' is deleted, so clearing a conversion in the list removes it from the file. Scans repeat
    ' until one removes nothing, so every such element is gone even though nodes are deleted while
    ' root's children are being enumerated.
    Do
      wRemoveSuccess = False
      For Each wNode As Xml.XmlNode In wTagConvertInfoDocument.Item("root")
        If wNode.Name = "convert" Then
          For Each rti As TagConvertInfo In TagConvertList
            If wNode.Attributes.GetNamedItem("OldTag").Value = rti.OldTagName Then
              If Len(rti.NewTagName) = 0 Then
                wTagConvertInfoDocument.Item("root").RemoveChild(wNode)
                wRemoveSuccess = True
                Exit For
              End If
            End If
          Next
        End If
      Next
      If wRemoveSuccess = False Then Exit Do
    Loop
    ' Second pass: each entry with a NewTagName updates the NewTag of the first matching convert
    ' element, or appends a new element when none matches. Conversions in the file for tags absent
    ' from the list are left untouched.
    For Each wTCI As TagConvertInfo In TagConvertList
      If Len(wTCI.NewTagName) <> 0 Then

        'リストになければ
        Dim wFound As Boolean = False
        For Each wNode As Xml.XmlNode In wTagConvertInfoDocument.Item("root")
          If wNode.Name = "convert" Then
            'OldTagの識別子が見つかった場合
            If wNode.Attributes.GetNamedItem("OldTag").Value = wTCI.OldTagName Then
              wNode.Attributes.GetNamedItem("NewTag").Value = wTCI.NewTagName
              wFound = True
              Exit For
            End If
          End If
        Next
        If wFound = False Then 'リストになければ
          Dim wElem As Xml.XmlElement
          Dim wOldTagName As Xml.XmlAttribute
          Dim wNewTagName As Xml.XmlAttribute
          wElem = wTagConvertInfoDocument.CreateElement("convert")
          wOldTagName = wTagConvertInfoDocument.CreateAttribute("OldTag")
          wOldTagName.Value = wTCI.OldTagName
          wNewTagName = wTagConvertInfoDocument.CreateAttribute("NewTag")
          wNewTagName.Value = wTCI.NewTagName

          wElem.Attributes.Append(wOldTagName)
          wElem.Attributes.Append(wNewTagName)
          wTagConvertInfoDocument("root").AppendChild(wElem)
        End If
      End If
    Next
    wTagConvertInfoDocument.Save(TagConvertPath)
  End Sub

#End Region

#Region "タグ削除リストの管理"
  Public Function LoadTagRemoveListInfoWithBmpList(ByVal TagRemovePath As String, ByRef TagRemoveList As List(Of TagRemoveInfo), ByRef BmpList As List(Of BitmapInfo)) As Boolean

    'tagremove.xifが内包するタグをBmpListから作成
    Dim wTagRemoveNameList As New List(Of String)
    ' Same shape as LoadTagConvertListInfoWithBmpList: one entry per distinct bitmap tag, sorted
    ' and with Remove False, then removal flags are taken from tagremove.xif.
    TagRemoveList = New List(Of TagRemoveInfo)
    'タグ削除設定を読み込む
    Dim wTagRemoveDocument As Xml.XmlDocument
    Dim wBmpInfo As BitmapInfo
    Dim wTagInfo As TagInfo
    Dim wCnt As Integer
    Dim uti As TagRemoveInfo
    Dim wNode As Xml.XmlNode
    For Each wBmpInfo In BmpList
      For Each wTagInfo In wBmpInfo.FileInfo.Tag
        If wTagRemoveNameList.Contains(wTagInfo.TagName) = False Then
          wTagRemoveNameList.Add(wTagInfo.TagName)
        End If
      Next
    Next


    If wTagRemoveNameList.Count <> 0 Then
      wTagRemoveNameList.Sort()
      For wCnt = 0 To wTagRemoveNameList.Count - 1
        uti = New TagRemoveInfo
        uti.TagName = wTagRemoveNameList(wCnt)
        uti.Remove = False
        TagRemoveList.Add(uti)
      Next
    End If

    'tagremove.xifに内包するタグ設定を上書き
    wTagRemoveDocument = New Xml.XmlDocument
    ' No existence check precedes Load, so the file must exist.
    wTagRemoveDocument.Load(TagRemovePath)
    For Each wNode In wTagRemoveDocument.Item("root")
      If wNode.Name = "remove" Then 'タグ削除設定
        Dim wFound As Boolean = False
        If TagRemoveList.Count <> 0 Then
          'tagremoveリスト中の削除タグ識別子が一致した場合
          For wCnt = 0 To TagRemoveList.Count - 1
            Dim wTRI As TagRemoveInfo
            wTRI = TagRemoveList(wCnt)
            If wNode.Attributes.GetNamedItem("TagName").Value = wTRI.TagName Then
              ' Only "true" switches an entry on; "false" or any other text leaves it False. The
              ' scan stops at the first entry with that name, which is enough because the names
              ' are distinct.
              If wNode.Attributes.GetNamedItem("Remove").Value = "true" Then 'true のみ設定変更
                wTRI.Remove = True
              End If
              TagRemoveList(wCnt) = wTRI
              wFound = True
              Exit For
            End If
          Next
        End If
      End If
    Next
    Return True
  End Function

  ''' <summary>タグ削除リストの書き込み</summary>
  ''' <param name="TagRemovePath">Project/Data/tagremoveのパス</param>
  ''' <param name="TagRemoveList">タグ削除リスト</param>
  Public Sub WriteTagRemoveListInfo(ByVal TagRemovePath As String, ByRef TagRemoveList As List(Of TagRemoveInfo))
    'タグ削除設定書き込み
    Dim wTagRemoveInfoDocument As Xml.XmlDocument
    ' Updates the Remove attribute of the first matching remove element for each list entry, or
    ' appends a new element. Nothing is deleted, so tags absent from the list keep their stored
    ' flag. Flags are written in lowercase to match the reader's "true" test.
    wTagRemoveInfoDocument = New Xml.XmlDocument
    wTagRemoveInfoDocument.Load(TagRemovePath)
    For Each rti As TagRemoveInfo In TagRemoveList
      Dim wFound As Boolean = False
      For Each wNode As Xml.XmlNode In wTagRemoveInfoDocument.Item("root")
        If wNode.Name = "remove" AndAlso wNode.Attributes.GetNamedItem("TagName").Value = rti.TagName Then
          '識別子が見つかった場合
          If rti.Remove = True Then
            wNode.Attributes.GetNamedItem("Remove").Value = "true"
          Else
            wNode.Attributes.GetNamedItem("Remove").Value = "false"
          End If
          wFound = True
          Exit For
        End If
      Next
      If wFound = False Then 'リストになければ
        Dim wElem As Xml.XmlElement
        Dim wTagName As Xml.XmlAttribute
        Dim wRemove As Xml.XmlAttribute
        wElem = wTagRemoveInfoDocument.CreateElement("remove")
        wTagName = wTagRemoveInfoDocument.CreateAttribute("TagName")
        wTagName.Value = rti.TagName
        wRemove = wTagRemoveInfoDocument.CreateAttribute("Remove")
        If rti.Remove = True Then
          wRemove.Value = "true"
        Else
          wRemove.Value = "false"
        End If
        wElem.Attributes.Append(wTagName)
        wElem.Attributes.Append(wRemove)
        wTagRemoveInfoDocument("root").AppendChild(wElem)
      End If
    Next
    wTagRemoveInfoDocument.Save(TagRemovePath)
  End Sub
#End Region

#Region "ファイル情報の関数群"
  ''' <summary>指定ファイル名のファイル情報を返す</summary>
  ''' <param name="LibraryFolderPath">本棚フォルダーのパス</param>
  ''' <param name="AlbumList">表示設定のリスト</param>
  ''' <param name="FolderPath">フォルダーのパス</param>
  ''' <param name="FileName">ファイル名</param>
  ''' <returns>ファイル情報</returns>
  Public Function GetFileInfo(ByVal LibraryFolderPath As String, ByRef AlbumList As List(Of AlbumInfo), ByVal FolderPath As String, ByVal FileName As String) As csFileInfo
    ' Loads FolderPath/catalog.xif and scans every file element below root for the first whose
    ' Name equals FileName under StrComp's default comparison. The result is Nothing when none
    ' matches. The catalog is parsed again on every call.
    Dim wCatalogFi As String = FolderPath & "/catalog.xif"
    Dim XMLDocument As Xml.XmlDocument
    Dim wNode As Xml.XmlNode
    Dim wFI As csFileInfo
    XMLDocument = New Xml.XmlDocument
    XMLDocument.Load(wCatalogFi)

    For Each wNode In XMLDocument.Item("root").GetElementsByTagName("file")
      If StrComp(wNode.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
        ' The node overload does the decoding, including the album name lookup.
        wFI = GetFileInfo(LibraryFolderPath, AlbumList, FolderPath, wNode)
        Return wFI
      End If
    Next

    Return Nothing
  End Function

  ''' <summary>参照ノードからファイル情報を返す</summary>
  ''' <param name="LibraryFolderPath">本棚フォルダーのパス</param>
  ''' <param name="AlbumList">表示設定のリスト</param>
  ''' <param name="FolderPath">ファイルが存在するフォルダーのパス</param>
  ''' <param name="Node">ファイル情報への参照ノード</param>
  ''' <param name="NoAlbumInfo">アルバム情報を無視する為のフラグ</param>
  ''' <returns>csFileInfo</returns>
  Public Function GetFileInfo(ByVal LibraryFolderPath As String, ByRef AlbumList As List(Of AlbumInfo), ByVal FolderPath As String, ByRef Node As Xml.XmlNode, Optional ByVal NoAlbumInfo As Boolean = False) As csFileInfo
    ' Decodes one catalog file element. Name, Ext, FileSize, Width, Height, KeyWord, Priority,
    ' Hash and Hidden must be present, while ImportDate, Key and Memo fall back to "". With
    ' NoAlbumInfo True, AlbumId and AlbumName stay unset and the album list is not searched.
    GetFileInfo = New csFileInfo
    With Node.Attributes
      GetFileInfo.InfoType = csFileInfoType.XBFile
      GetFileInfo.FolderPath = FolderPath
      GetFileInfo.FileName = .GetNamedItem("Name").Value
      If NoAlbumInfo = False Then
        ' AlbumId is the last path segment: "/lib/a01" gives "a01". A path without a separator gives the
        ' whole string, because InStrRev returns 0 and Mid starts at 1.
        GetFileInfo.AlbumId = Mid(FolderPath, InStrRev(FolderPath, IO.Path.DirectorySeparatorChar) + 1)
        ' GetAlbumName matches the folder, after the library prefix is removed, against
        ' DirectoryName; a folder not in the list gives "".
        GetFileInfo.AlbumName = GetAlbumName(LibraryFolderPath, AlbumList, FolderPath)
      End If
      GetFileInfo.Ext = .GetNamedItem("Ext").Value
      GetFileInfo.FileSize = .GetNamedItem("FileSize").Value
      GetFileInfo.Width = .GetNamedItem("Width").Value
      GetFileInfo.Height = .GetNamedItem("Height").Value
      GetFileInfo.KeyWord = .GetNamedItem("KeyWord").Value
      ' Val reads the leading number and ignores the rest: "3" and "3x" both give 3, and "" or "x"
      ' gives 0, so a malformed Priority never throws.
      GetFileInfo.Priority = Val(.GetNamedItem("Priority").Value)
      GetFileInfo.Hash = .GetNamedItem("Hash").Value
      Try
        GetFileInfo.ImportDate = .GetNamedItem("ImportDate").Value
      Catch ex As Exception
        GetFileInfo.ImportDate = ""
      End Try
      Try
        GetFileInfo.Key = .GetNamedItem("Key").Value
      Catch ex As Exception
        GetFileInfo.Key = ""
      End Try
      ' Hidden is True only for "True", the exact text WriteFileInfoForCsFileInfo writes.
      If .GetNamedItem("Hidden").Value = "True" Then
        GetFileInfo.Hidden = True
      Else
        GetFileInfo.Hidden = False
      End If
      Try
        GetFileInfo.Memo = .GetNamedItem("Memo").Value
      Catch ex As Exception
        GetFileInfo.Memo = ""
      End Try
      GetFileInfo.Tag = New List(Of TagInfo)
      GetFileInfo.Exif = New List(Of ExifInfo)
      Dim wNode As Xml.XmlNode
      For Each wNode In Node.ChildNodes
        Select Case wNode.Name
          Case "tag"
            Dim wTagInfo As TagInfo
            wTagInfo = New TagInfo
            wTagInfo.TagName = wNode.InnerText
            GetFileInfo.Tag.Add(wTagInfo)
          ' Exif children are matched but not read, so Exif is always empty from this overload.
          ' GetLinkFileInfo is the one that fills Exif.
          Case "Exif"
        End Select
      Next
      ' A file with no tag children gets the single "{無し}" tag. WriteFileInfoForCsFileInfo skips a
      ' lone "{無し}", so the placeholder never reaches the catalog and a read-write round trip
      ' keeps the file unchanged.
      If GetFileInfo.Tag.Count = 0 Then
        Dim wTagInfo As TagInfo
        wTagInfo = New TagInfo
        wTagInfo.TagName = "{無し}"
        GetFileInfo.Tag.Add(wTagInfo)
      End If
      ' The sort runs after the placeholder is added, so the list is always ordered by
      ' TagInfoSorter.
      GetFileInfo.Tag.Sort(New TagInfoSorter)

    End With

  End Function

  ''' <summary>リンクファイル情報を取得する</summary>
  ''' <param name="Node">demand以下、指定fileから該当するリンクハッシュノード</param>
  ''' <param name="fNode">参照ファイルノード</param>
  Public Function GetLinkFileInfo(ByRef Node As Xml.XmlNode, ByRef fNode As Xml.XmlNode) As csFileInfo
    ' Builds a record for a linked file. Folder, name and extension come from fNode's Path
    ' attribute, while size, dimensions, keyword, priority, hash, flags, tags and Exif come from
    ' Node. Unlike GetFileInfo, a link with no tag children gets an empty Tag list, not "{無し}".
    GetLinkFileInfo = New csFileInfo
    With Node.Attributes
      GetLinkFileInfo.InfoType = csFileInfoType.WinFile
      GetLinkFileInfo.FolderPath = IO.Path.GetDirectoryName(fNode.Attributes.GetNamedItem("Path").Value)
      GetLinkFileInfo.FileName = IO.Path.GetFileName(fNode.Attributes.GetNamedItem("Path").Value)
      ' AlbumId is set to the linked file's own folder path.
      GetLinkFileInfo.AlbumId = GetLinkFileInfo.FolderPath
      ' GetExtension keeps the leading dot and the original case, so the result is ".JPG" here
      ' where CreateNewFileInfo would give "jpg".
      GetLinkFileInfo.Ext = IO.Path.GetExtension(fNode.Attributes.GetNamedItem("Path").Value)
      GetLinkFileInfo.FileSize = .GetNamedItem("FileSize").Value
      GetLinkFileInfo.Width = .GetNamedItem("Width").Value
      GetLinkFileInfo.Height = .GetNamedItem("Height").Value
      GetLinkFileInfo.KeyWord = .GetNamedItem("KeyWord").Value
      GetLinkFileInfo.Priority = Val(.GetNamedItem("Priority").Value)
      GetLinkFileInfo.Hash = .GetNamedItem("Hash").Value
      GetLinkFileInfo.State = csFileInfoStateType.Link
      ' A missing ImportDate or Key leaves the field at whatever a new csFileInfo holds.
      Try
        GetLinkFileInfo.ImportDate = .GetNamedItem("ImportDate").Value
      Catch ex As Exception
      End Try
      Try
        GetLinkFileInfo.Key = .GetNamedItem("Key").Value
      Catch ex As Exception
      End Try
      If .GetNamedItem("Hidden").Value = "True" Then
        GetLinkFileInfo.Hidden = True
      Else
        GetLinkFileInfo.Hidden = False
      End If
      GetLinkFileInfo.EBO = enExifByteOrder.None
      GetLinkFileInfo.Tag = New List(Of TagInfo)
      GetLinkFileInfo.Exif = New List(Of ExifInfo)
      Dim wNode As Xml.XmlNode
      For Each wNode In Node.ChildNodes
        Select Case wNode.Name
          Case "tag"
            Dim wTagInfo As TagInfo
            wTagInfo = New TagInfo
            wTagInfo.TagName = wNode.InnerText
            GetLinkFileInfo.Tag.Add(wTagInfo)
          Case "Exif"
            Dim wExifInfo As ExifInfo
            wExifInfo = New ExifInfo
            ' ID, Type and Value are required on each Exif child.
            wExifInfo.ID = wNode.Attributes.GetNamedItem("ID").Value
            wExifInfo.Type = wNode.Attributes.GetNamedItem("Type").Value
            wExifInfo.Value = wNode.Attributes.GetNamedItem("Value").Value
            GetLinkFileInfo.Exif.Add(wExifInfo)
        End Select
      Next
      GetLinkFileInfo.Tag.Sort(New TagInfoSorter)
    End With

  End Function

  ''' <summary>リンクHash～xifファイルからタグ情報を返す</summary>
  ''' <param name="LinkFolderPath">Linkフォルダーのパス</param>
  Public Function GetLinkHashFileTag(ByVal LinkFolderPath As String, ByVal Hash As String, ByRef State As csFileInfoStateType, Optional ByRef TagCatalogDocHash As Hashtable = Nothing) As List(Of TagInfo)
    ' Returns the tag names stored for one hash and reports through State whether any were found.
    ' A missing hash file, no link with this Hash, and a link without tag children all give one
    ' "{無し}" entry and State None.
    Dim wTagInfoList As New List(Of TagInfo)
    ' GetLinkHashPath creates the hash folders as a side effect, even though this method only
    ' reads.
    Dim wLinkHashPath As String = GetLinkHashPath(LinkFolderPath, Hash)
    If IO.File.Exists(wLinkHashPath) = False Then
      Dim wTI As TagInfo
      wTI = New TagInfo
      wTI.TagName = "{無し}"
      wTagInfoList.Add(wTI)
      State = csFileInfoStateType.None
      Return wTagInfoList
    End If

    Dim wXmlDocument As Xml.XmlDocument
    ' With a cache table, each parsed document is stored under its file path and reused, so hashes
    ' that share a file are parsed once. The cached objects are not reloaded from disk, and the
    ' caller decides when to drop the table.
    If IsNothing(TagCatalogDocHash) Then 'Hashを使わない場合
      wXmlDocument = New Xml.XmlDocument
      wXmlDocument.Load(wLinkHashPath)
    Else  'hashを使う場合の処理
      If TagCatalogDocHash.ContainsKey(wLinkHashPath) Then
        wXmlDocument = TagCatalogDocHash(wLinkHashPath)
      Else
        wXmlDocument = New Xml.XmlDocument
        wXmlDocument.Load(wLinkHashPath)
        TagCatalogDocHash.Add(wLinkHashPath, wXmlDocument)
      End If
    End If

    Dim wCnt As Integer = 0
    ' Only the first link with a matching Hash is read, and GoTo leaves the loop at once.
    For Each wLink As Xml.XmlNode In wXmlDocument.Item("root").GetElementsByTagName("link")
      If wLink.Attributes.GetNamedItem("Hash").Value = Hash Then
        For Each wNode As Xml.XmlNode In wLink.ChildNodes
          ' Any tag child counts, including a stored "{無し}" written by WriteLinkHashFileTag, so
          ' such a link reports State Link.
          If wNode.Name = "tag" Then
            Dim wTagInfo As New TagInfo
            wTagInfo.TagName = wNode.InnerText
            wTagInfoList.Add(wTagInfo)
            wCnt += 1
          End If
        Next
        GoTo GetLinkHashFileTag_Return
      End If
    Next
GetLinkHashFileTag_Return:

    'タグが一つもない場合
    If wCnt = 0 Then
      Dim wTagInfo As New TagInfo
      wTagInfo.TagName = "{無し}"
      wTagInfoList.Add(wTagInfo)
      State = csFileInfoStateType.None
    Else
      State = csFileInfoStateType.Link
    End If


    Return wTagInfoList
  End Function
  ''' <summary>リンクHash～xifファイルのパスを返す</summary>
  ''' <param name="LinkFolderPath">Linkフォルダーのパス</param>
  ''' <returns>指定のHashのxifファイルパス</returns>
  Public Function GetLinkHashPath(ByVal LinkFolderPath As String, ByVal Hash As String) As String
    ' The folders are created on every call, so even a pure lookup leaves hash and its
    ' two-character subfolder on disk.
    Dim wHashFolderPath As String = LinkFolderPath & "/hash"
    If IO.Directory.Exists(wHashFolderPath) = False Then IO.Directory.CreateDirectory(wHashFolderPath)
    wHashFolderPath = wHashFolderPath & "/" & Left(Hash, 2)
    If IO.Directory.Exists(wHashFolderPath) = False Then IO.Directory.CreateDirectory(wHashFolderPath)
    ' Many hashes share one file, because the file name uses only characters 3 to 6 of the hash.
    ' For "abcdef0123" the path is hash/ab/cdef.xif. That is why each link element in the file
    ' carries its own Hash attribute, and readers must match on it. A hash shorter than six
    ' characters gives a shorter name without an error, since Left and Mid do not throw on short
    ' strings.
    Dim wHashXifPath As String = wHashFolderPath & "/" & Mid(Hash, 3, 4) & ".xif"
    Return wHashXifPath
  End Function
  ''' <summary>リンクHash～jpgファイルのパスを返す</summary>
  ''' <param name="LinkFolderPath">Linkフォルダーのパス</param>
  ''' <returns>指定のHashのjpgファイルパス</returns>
  Public Function GetLinkThumbnailPath(ByVal LinkFolderPath As String, ByVal Hash As String) As String
    ' Thumbnails use the same two-character folder split under thumb, but the file name is the
    ' whole hash, so each hash gets its own .jpg.
    Dim wThumbnailFolderPath As String = LinkFolderPath & "/thumb"
    If IO.Directory.Exists(wThumbnailFolderPath) = False Then IO.Directory.CreateDirectory(wThumbnailFolderPath)
    wThumbnailFolderPath = wThumbnailFolderPath & "/" & Left(Hash, 2)
    If IO.Directory.Exists(wThumbnailFolderPath) = False Then IO.Directory.CreateDirectory(wThumbnailFolderPath)
    Dim wThumbnailPath As String = wThumbnailFolderPath & "/" & Hash & ".jpg"
    Return wThumbnailPath
  End Function

  ''' <summary>xifファイルへタグ情報を書き込む</summary>
  ''' <param name="LinkFolderPath">Linkへのパス</param>
  ''' <param name="Hash">ハッシュ</param>
  Public Sub WriteLinkHashFileTag(ByVal LinkFolderPath As String, ByVal Hash As String, ByVal lstDISPFILETAG As System.Windows.Forms.CheckedListBox)
    ' Builds the same path as GetLinkHashPath inline. The two must stay identical, or reads and
    ' writes would use different files.
    Dim wHashFolderPath As String = LinkFolderPath & "/hash"
    If IO.Directory.Exists(wHashFolderPath) = False Then IO.Directory.CreateDirectory(wHashFolderPath)
    wHashFolderPath = wHashFolderPath & "/" & Left(Hash, 2)
    If IO.Directory.Exists(wHashFolderPath) = False Then IO.Directory.CreateDirectory(wHashFolderPath)
    Dim wHashXifPath As String = wHashFolderPath & "/" & Mid(Hash, 3, 4) & ".xif"
    Dim wCnt As Integer
    ' A missing file is created through CatalogEdit so that Load below has a file to read.
    If IO.File.Exists(wHashXifPath) = False Then
      Dim wCatalogEdit As New CatalogEdit(wHashXifPath)
      wCatalogEdit.Create()
    End If
    Dim wXmlDocument As Xml.XmlDocument
    wXmlDocument = New Xml.XmlDocument
    wXmlDocument.Load(wHashXifPath)
    ' Only an existing link element with this Hash is updated. When none matches, no link is added
    ' and the file is saved unchanged.
    For Each wLink As Xml.XmlNode In wXmlDocument.Item("root").GetElementsByTagName("link")
      If wLink.Attributes.GetNamedItem("Hash").Value = Hash Then
        'すべてのタグを削除
        Do
          ' Tag children are removed one at a time and the query is run again after each removal,
          ' because deleting by index while walking ChildNodes shifts the later indexes. The loop
          ' ends when the query finds no tag child.
          Dim wTagNodes As IEnumerable(Of Xml.XmlNode) = From nl As Xml.XmlNode In wLink.ChildNodes _
                                                         Where nl.Name = "tag"
          If wTagNodes.Count = 0 Then Exit Do
          For wCnt = 0 To wLink.ChildNodes.Count - 1
            If wLink.ChildNodes(wCnt).Name = "tag" Then
              wLink.RemoveChild(wLink.ChildNodes(wCnt))
              Exit For
            End If
          Next
        Loop
        ' With nothing checked, a single "{無し}" tag is stored, so the link still carries a tag
        ' element.
        If lstDISPFILETAG.CheckedItems.Count = 0 Then
          'タグが一つもない場合
          Dim wTagElement As Xml.XmlElement = wXmlDocument.CreateElement("tag")
          wTagElement.InnerText = "{無し}"
          wLink.AppendChild(wTagElement)
        Else
          '選択されたタグ毎に追加
          For Each wTagName As String In lstDISPFILETAG.CheckedItems
            ' Each checked item is taken as a String, so the list box must hold strings.
            Dim wTagElement As Xml.XmlElement = wXmlDocument.CreateElement("tag")
            wTagElement.InnerText = wTagName
            wLink.AppendChild(wTagElement)
          Next
        End If
        GoTo WriteLinkHashFileTag_Save
      End If
    Next
WriteLinkHashFileTag_Save:
    wXmlDocument.Save(wHashXifPath)
  End Sub

  ''' <summary>綴じシステムにて対象のcoreFileInfoクラスを生成するメソッド</summary>
  ''' <param name="FolderPath">対象フォルダーのパス</param>
  ''' <param name="FileName">ファイル名</param>
  ''' <param name="Width">幅</param>
  ''' <param name="Height">高さ</param>
  ''' <returns>csFileInfo</returns>
  ''' <remarks>ImportFolders専用</remarks>
  Public Function CreateNewFileInfo(ByVal AlbumID As String, ByVal AlbumName As String, ByVal FolderPath As String, ByVal FileName As String, ByVal Width As Integer, ByVal Height As Integer) As csFileInfo
    ' Builds a fresh record for a file on disk. The file must exist, because FileInfo.Length
    ' throws otherwise, and the hash comes from csCoreModulesFile.GetFileHash on the same path.
    Dim wFilePath As String = FolderPath & "/" & FileName
    Dim wFileInfo As New IO.FileInfo(wFilePath)
    CreateNewFileInfo = New csFileInfo
    With CreateNewFileInfo
      .InfoType = csFileInfoType.XBFile
      .FolderPath = FolderPath
      .FileName = FileName
      .AlbumId = AlbumID
      .AlbumName = AlbumName
      ' The extension is lowercased and its dot dropped: "Photo.JPG" gives "jpg", and a file with
      ' no extension gives "".
      .Ext = Mid(LCase(wFileInfo.Extension), 2)
      .FileSize = wFileInfo.Length
      .Width = Width
      .Height = Height
      .Hash = csCoreModulesFile.GetFileHash(wFilePath)
      .KeyWord = ""
      .Flag = ""
      .Priority = 0
      .Type = ""
      .Group = ""
      .Rate = 0
      .Key = ""
      .Index = 0
      ' ImportDate is the moment this record is built, not the file's own timestamp.
      .ImportDate = Now
      .Hidden = False
      .Tag = New List(Of TagInfo)
      Dim wTagInfo As TagInfo
      wTagInfo = New TagInfo
      ' The "{無し}" placeholder keeps Tag non-empty, as GetFileInfo does for untagged files, and
      ' WriteFileInfoForCsFileInfo drops it again when writing.
      wTagInfo.TagName = "{無し}"
      .Tag.Add(wTagInfo)
      .EBO = enExifByteOrder.None
      .Exif = New List(Of ExifInfo)
    End With
  End Function

  ''' <summary>アルバムIDからアルバムリスト中のインデックスを返す</summary>
  ''' <returns>見つからない場合は-1</returns>
  Public Function GetAlbumIndex(ByRef AlbumList As List(Of AlbumInfo), ByVal AlbumID As String) As Integer
    ' A linear search by DirectoryName, which holds the album ID; the result is the first matching
    ' index or -1. The Count check only short-cuts the empty case.
    If AlbumList.Count = 0 Then Return -1
    For i As Integer = 0 To AlbumList.Count - 1
      If AlbumList(i).DirectoryName = AlbumID Then
        Return i
      End If
    Next
    Return -1
  End Function

  ''' <summary>フォルダーのパスからアルバム名を返す</summary>
  ''' <param name="LibraryPath">本棚フォルダーのパス</param>
  ''' <param name="AlbumList">表示設定のリスト</param>
  ''' <param name="Value">フォルダーのパス</param>
  Public Function GetAlbumName(ByVal LibraryPath As String, ByRef AlbumList As List(Of AlbumInfo), ByVal Value As String) As String
    ' An empty list gives "" without examining the path.
    If AlbumList.Count = 0 Then Return ""
    ' Replace removes every occurrence of the library prefix, not only a leading one, using a
    ' case-sensitive match. "/lib/a01" with LibraryPath "/lib" gives "a01". A folder outside
    ' the library keeps its full path and matches no album, which gives "".
    Value = Replace(Value, LibraryPath & IO.Path.DirectorySeparatorChar, "")
    ' Returns the name of the first album whose DirectoryName equals the path that is left.
    For i As Integer = 0 To AlbumList.Count - 1
      Dim wAI As AlbumInfo = AlbumList(i)
      If wAI.DirectoryName = Value Then
        Return AlbumList(i).AlbumName
      End If
    Next
    Return ""
  End Function

  ''' <summary>csFileInfoの内容をfile要素としてカタログへ追加する</summary>
  Public Sub WriteFileInfoForCsFileInfo(ByRef XmlDocument As Xml.XmlDocument, ByRef fi As csFileInfo, Optional ByVal HashFolderPath As String = "")
    ' Appends one file element to root of the given document but does not save it; the caller
    ' saves after appending all files. GetFileInfo reads these attributes back by name, so their
    ' order does not matter to it.
    Dim wFileElement As Xml.XmlElement = XmlDocument.CreateElement("file")
    Dim wName As Xml.XmlAttribute = XmlDocument.CreateAttribute("Name")
    wName.Value = fi.FileName
    Dim wExt As Xml.XmlAttribute = XmlDocument.CreateAttribute("Ext")
    wExt.Value = fi.Ext
    Dim wFileSize As Xml.XmlAttribute = XmlDocument.CreateAttribute("FileSize")
    wFileSize.Value = CStr(fi.FileSize)
    Dim wWidth As Xml.XmlAttribute = XmlDocument.CreateAttribute("Width")
    wWidth.Value = CStr(fi.Width)
    Dim wHeight As Xml.XmlAttribute = XmlDocument.CreateAttribute("Height")
    wHeight.Value = CStr(fi.Height)
    Dim wHidden As Xml.XmlAttribute = XmlDocument.CreateAttribute("Hidden")
    ' Hidden is written as "True"/"False" because GetFileInfo compares the text against "True".
    If fi.Hidden = True Then
      wHidden.Value = "True"
    Else
      wHidden.Value = "False"
    End If
    Dim wHash As Xml.XmlAttribute = XmlDocument.CreateAttribute("Hash")
    wHash.Value = fi.Hash
    Dim wKeyWord As Xml.XmlAttribute = XmlDocument.CreateAttribute("KeyWord")
    wKeyWord.Value = fi.KeyWord
    Dim wFlag As Xml.XmlAttribute = XmlDocument.CreateAttribute("Flag")
    wFlag.Value = fi.Flag
    Dim wPriority As Xml.XmlAttribute = XmlDocument.CreateAttribute("Priority")
    wPriority.Value = CStr(fi.Priority)
    Dim wMemo As Xml.XmlAttribute = XmlDocument.CreateAttribute("Memo")
    wMemo.Value = fi.Memo
    Dim wType As Xml.XmlAttribute = XmlDocument.CreateAttribute("Type")
    wType.Value = fi.Type
    Dim wGroup As Xml.XmlAttribute = XmlDocument.CreateAttribute("Group")
    wGroup.Value = fi.Group
    Dim wRate As Xml.XmlAttribute = XmlDocument.CreateAttribute("Rate")
    wRate.Value = CStr(fi.Rate)
    Dim wKey As Xml.XmlAttribute = XmlDocument.CreateAttribute("Key")
    wKey.Value = fi.Key
    Dim wIndex As Xml.XmlAttribute = XmlDocument.CreateAttribute("Index")
    wIndex.Value = CStr(fi.Index)
    Dim wImportDate As Xml.XmlAttribute = XmlDocument.CreateAttribute("ImportDate")
    wImportDate.Value = fi.ImportDate

    'タグ({無し}のみの場合は書き込まない)
    Dim wTagElement As Xml.XmlElement
    ' Tags are nested as child elements. A Nothing or empty list, or exactly one "{無し}", writes no
    ' tag elements, and GetFileInfo restores "{無し}" when reading. A "{無し}" mixed with other tags
    ' is written like any name.
    If Not IsNothing(fi.Tag) AndAlso fi.Tag.Count <> 0 Then
      If Not (fi.Tag.Count = 1 AndAlso fi.Tag(0).TagName = "{無し}") Then
        For Each wTagInfo As TagInfo In fi.Tag
          wTagElement = XmlDocument.CreateElement("tag")
          wTagElement.InnerText = wTagInfo.TagName
          wFileElement.AppendChild(wTagElement)
        Next
      End If
    End If

    With wFileElement.Attributes
      .Append(wName)
      .Append(wExt)
      .Append(wFileSize)
      .Append(wWidth)
      .Append(wHeight)
      .Append(wHidden)
      .Append(wHash)
      .Append(wKeyWord)
      .Append(wFlag)
      .Append(wPriority)
      .Append(wMemo)
      .Append(wType)
      .Append(wGroup)
      .Append(wRate)
      .Append(wKey)
      .Append(wIndex)
      .Append(wImportDate)
    End With
    XmlDocument("root").AppendChild(wFileElement)
  End Sub

  Public Sub WriteHashInfo(ByVal HashFolderPath As String, ByVal hash As String, ByVal FolderPath As String, ByVal FileName As String)
  End Sub
#End Region

#Region "拡張子情報操作関数群"
  ''' <summary>
  ''' Adds one to the count of the first entry named Ext, or appends a new entry when none matches.
  ''' Ext is compared as given without lowercasing, so callers must pass the same form every time.
  ''' </summary>
  Public Sub ExtInfoInc(ByRef ExtList As List(Of ExtInfo), ByVal Ext As String) ' 新規登録するときのメソッドですよ
    Dim wExtExist As Boolean = False
    Dim wEI As ExtInfo
    If ExtList.Count <> 0 Then
      For i As Integer = 0 To ExtList.Count - 1
        If ExtList(i).ExtName = Ext Then
          ' The entry is copied out, changed and stored back, so the update reaches the list
          ' whether ExtInfo is a structure or a class.
          wEI = ExtList(i)
          wEI.Count += 1
          ExtList(i) = wEI
          wExtExist = True
          Exit For
        End If
      Next
    End If

    If wExtExist = False Then
      wEI = New ExtInfo
      wEI.ExtName = Ext
      wEI.Count += 1
      ExtList.Add(wEI)
    End If
  End Sub

  ''' <summary>
  ''' Subtracts one from the first entry named Ext; an unknown Ext does nothing. The entry stays in
  ''' the list when its count reaches zero, and the count is not held at zero.
  ''' </summary>
  Public Sub ExtInfoDec(ByRef ExtList As List(Of ExtInfo), ByVal Ext As String) ' 削除するときのメソッドですよ
    If ExtList.Count <> 0 Then
      For i As Integer = 0 To ExtList.Count - 1
        If ExtList(i).ExtName = Ext Then
          Dim wEI As ExtInfo
          wEI = ExtList(i)
          wEI.Count -= 1
          ExtList(i) = wEI
          Exit For
        End If
      Next
    End If
  End Sub
#End Region

#Region "解像度情報操作関数群"

  ''' <summary>
  ''' Entries are keyed by the text "(W x H)": width 1920 and height 1080 look for "(1920 x 1080)".
  ''' The Width and Height fields are set only when an entry is created and are never compared.
  ''' </summary>
  Public Sub SizeInfoInc(ByRef SizeList As List(Of SizeInfo), ByVal Width As Integer, ByVal Height As Integer) ' 新規登録するときのメソッドですよ
    Dim wSizeExist As Boolean = False
    Dim wSI As SizeInfo
    If SizeList.Count <> 0 Then
      For i As Integer = 0 To SizeList.Count - 1
        If SizeList(i).SizeName = "(" & Width & " x " & Height & ")" Then
          wSI = SizeList(i)
          wSI.Count += 1
          SizeList(i) = wSI
          wSizeExist = True
          Exit For
        End If
      Next
    End If

    If wSizeExist = False Then
      wSI = New SizeInfo
      wSI.SizeName = "(" & Width & " x " & Height & ")"
      wSI.Width = Width
      wSI.Height = Height
      wSI.Count += 1
      SizeList.Add(wSI)
    End If
  End Sub

  ''' <summary>
  ''' Looks up the same "(W x H)" name as SizeInfoInc and subtracts one. No match does nothing, and
  ''' entries with a zero count remain in the list.
  ''' </summary>
  Public Sub SizeInfoDec(ByRef SizeList As List(Of SizeInfo), ByVal Width As Integer, ByVal Height As Integer) ' 削除するときのメソッドですよ
    If SizeList.Count <> 0 Then
      For i As Integer = 0 To SizeList.Count - 1
        If SizeList(i).SizeName = "(" & Width & " x " & Height & ")" Then
          Dim wSI As SizeInfo
          wSI = SizeList(i)
          wSI.Count -= 1
          SizeList(i) = wSI
          Exit For
        End If
      Next
    End If
  End Sub


#End Region

#Region "集計リスト新規ファイル名発行"
  Public Function GetNewTagID(ByVal TagIndexPath As String) As String
    ' Returns Nothing when the folder does not exist. Otherwise the ID is the current time with
    ' four fraction digits. While a .xif of that name exists, the time is read again until it
    ' gives a new name, so the result never names an existing file in the folder.
    If IO.Directory.Exists(TagIndexPath) = False Then Exit Function
GetNewTagID_New:
    Dim wNewID As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.ffff")
    If IO.File.Exists(TagIndexPath & "/" & wNewID & ".xif") = True Then
      GoTo GetNewTagID_New
    End If
    Return wNewID
  End Function
  Public Function GetNewQueueID(ByVal QueueIndexPath As String) As String
    ' Same scheme as GetNewTagID, checked against the queue index folder.
    If IO.Directory.Exists(QueueIndexPath) = False Then Exit Function
GetNewQueueID_New:
    Dim wNewID As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.ffff")
    If IO.File.Exists(QueueIndexPath & "/" & wNewID & ".xif") = True Then
      GoTo GetNewQueueID_New
    End If
    Return wNewID
  End Function
#End Region


End Module
