Imports System.Xml

''' <summary>
''' Each writer in this module runs the same sequence: build a path, construct CatalogEdit on it and
''' call Create, load the file with XmlResolver cleared, sometimes empty root, append elements, then
''' Save and return True. The XmlDocument's changes reach disk only at Save, so an exception at any
''' earlier step returns False and leaves the file as Load found it. No writer calls another writer,
''' so callers must invoke each one they need and check each Boolean separately.
''' </summary>
Public Module ModulesXAF
    ''' <summary>
    ''' Writes sortdef.xaf under ProjectSettingPath with nine sort rows. Unlike the keymap, tag and
    ''' net-list writers, it does not clear root first, so the rows go after whatever the loaded
    ''' file already holds. Any exception returns False, including a file that is not well-formed
    ''' XML or has no root element.
    ''' </summary>
    Public Function CreateDefaultSortXAF(ByVal ProjectSettingPath As String) As Boolean
        ' The Try also covers the path join and the CatalogEdit construction, so a failure in
        ' those early steps still reaches the caller as False rather than as an exception.
        Try
            ' For example, "settings" gives "settings/sortdef.xaf". A Nothing or empty path gives
            ' "/sortdef.xaf", at the root of the file system.
            Dim path As String = ProjectSettingPath & "/sortdef.xaf"
            ' CatalogEdit receives the same combined path that Load and Save use below, so all
            ' three steps address one file. Renaming the file means changing only the path line.
            ' The folder is not created here, unlike the tag keymap, tag clicker and net-list
            ' writers.
            Dim catalog As New CatalogEdit(path)
            ' Load below reads the file at path, so it has to exist after this call. A missing
            ' file raises FileNotFoundException and the function returns False.
            catalog.Create()

            ' A new XmlDocument is built on every call and nothing is cached between calls, so
            ' each run works from the file as it currently is on disk.
            Dim xmlDoc As New XmlDocument
            ' nodeGroup, attType and attAsc are reused for every row. Each block creates new nodes
            ' before assigning them, so moving a variable on to the next row does not change the
            ' row already appended to root.
            Dim nodeGroup As XmlElement
            Dim attType As XmlAttribute
            Dim attAsc As XmlAttribute

            'ソートデフォルト設定ファイル(sortdef.xaf)作成

            xmlDoc.XmlResolver = Nothing
            ' With XmlResolver cleared above, Load does not fetch external DTDs or entities named
            ' in the file. Malformed content makes Load throw XmlException, and the Catch turns
            ' that into False.
            xmlDoc.Load(path)
            ' Each sort row is a sort element with SortType followed by Asc. The nine blocks below
            ' append in source order, so the saved file lists album first and keyword last, after
            ' any rows the file already held.
            nodeGroup = xmlDoc.CreateElement("sort")
            ' SortType values are lower case and differ from the column Type names, for example
            ' filename versus FileName.
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "album"
            ' Asc is stored as the text true or false, not as a typed Boolean, so readers of
            ' sortdef.xaf receive these exact lower-case strings.
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            ' Attributes.Append adds each attribute to the end of the element's list, so SortType
            ' is serialised before Asc. Appending an attribute whose name is already present
            ' replaces the earlier one instead of adding a second.
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            ' xmlDoc("root") is the document's child element named root. If the document element
            ' has another name, this is Nothing and the call throws, which lands in the Catch.
            xmlDoc("root").AppendChild(nodeGroup)

            ' The second row reuses the same three variables. The CreateElement and
            ' CreateAttribute calls below replace their references, so the album row already under
            ' root stays as it was built.
            nodeGroup = xmlDoc.CreateElement("sort")
            ' priority is the only default sort with Asc false; every other row is ascending.
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "priority"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "false"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            xmlDoc("root").AppendChild(nodeGroup)

            ' The filename, ext, filesize, width, height, tag and keyword blocks from here on all
            ' repeat the album block's shape, each with Asc true. Only the SortType text differs
            ' between them.
            nodeGroup = xmlDoc.CreateElement("sort")
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "filename"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            ' Each AppendChild goes to the end of root, so a file that already held rows keeps
            ' them ahead of the new ones. A second run on the saved file appends nine more rows,
            ' giving eighteen.
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("sort")
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "ext"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("sort")
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "filesize"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            ' filesize, width and height sit in the middle of the list, between ext and tag.
            ' Inserting a new sort key means choosing its position by placing its block, because
            ' order comes only from append order.
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("sort")
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "width"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("sort")
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "height"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("sort")
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "tag"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("sort")
            attType = xmlDoc.CreateAttribute("SortType") : attType.Value = "keyword"
            attAsc = xmlDoc.CreateAttribute("Asc") : attAsc.Value = "true"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attAsc)
            ' keyword is the ninth and last row appended. After this line root holds nine more
            ' sort elements than it did when Load returned.
            xmlDoc("root").AppendChild(nodeGroup)

            ' Nothing reaches disk until Save. A failure before this line returns False, the built
            ' rows are discarded, and the file stays as Load found it.
            xmlDoc.Save(path)

            ' Assigning to the function name sets the return value. Reaching this line means Save
            ' finished without an exception.
            CreateDefaultSortXAF = True

        Catch ex As Exception
            ' The exception is dropped, so callers learn only that writing failed, not why.
            CreateDefaultSortXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Writes detailcolsdefinition.xaf with thirteen column rows, each holding Type, Caption,
    ''' Width, Visible and empty OptionType and OptionValue. Every column starts 200 wide. Like the
    ''' sort writer, it appends without clearing root.
    ''' </summary>
    Public Function CreateDetailColumnsDefinitionXAF(ByVal ProjectSettingPath As String) As Boolean
        ' The structure matches the sort writer: a single Try around path building, loading,
        ' thirteen appends and the save. Any failure returns False.
        Try
            ' The file name is joined with a forward slash to ProjectSettingPath, with no check
            ' that the folder exists. This writer does not create the folder.
            Dim path As String = ProjectSettingPath & "/detailcolsdefinition.xaf"
            Dim catalog As New CatalogEdit(path)
            catalog.Create()

            ' One XmlDocument and six attribute variables serve all thirteen columns. Every block
            ' creates fresh attribute objects before appending, so no attribute node is shared
            ' between two column elements.
            Dim xmlDoc As New XmlDocument
            Dim nodeGroup As XmlElement
            Dim attType As XmlAttribute
            Dim attCaption As XmlAttribute
            Dim attWidth As XmlAttribute
            Dim attVisible As XmlAttribute
            Dim attOptionType As XmlAttribute
            Dim attOptionValue As XmlAttribute

            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(path)
            ' Every column element gets Type, Caption, Width, Visible, OptionType and OptionValue
            ' in that order. Across the thirteen blocks only Type, Caption and Visible change.
            ' Width is always 200 and both option attributes are always empty.
            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "FileName"
            ' Caption holds the Japanese label, and Type is the identifier that detailcolsdef.xaf
            ' reuses.
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "ファイル名"
            ' Width is the text 200 here and in detailcolsdef.xaf. A reader that needs a number
            ' has to parse it.
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            ' OptionType and OptionValue are written as attributes with empty values rather than
            ' left out, so every column element in this file carries all six attribute names.
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            ' The six Append calls run in pairs on three lines. Their order is the serialised
            ' order, with Type first and OptionValue last.
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            ' Columns reach root in block order, FileName first and ModifiedDate last. Because
            ' root is not cleared, they follow any columns the loaded file already held.
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            ' Each ID column comes directly before its matching name column: AlbumID before
            ' AlbumName, TagID before TagName, and KeywordID before Keyword.
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "AlbumID"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "アルバムID"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            ' AlbumID, TagID and KeywordID are the only columns written with Visible false; all
            ' the others are true.
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "false"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "AlbumName"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "アルバム名"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Extension"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "拡張子"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "FileSize"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "サイズ"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            ' TagID is the second of the three Visible false columns. Its Caption is the Japanese
            ' label and Type is the identifier.
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "TagID"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "タグID"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "false"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "TagName"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "タグ"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "KeywordID"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "キーワードID"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "false"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Keyword"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "キーワード"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            ' Type Width names a column of the detail view. It is separate from the Width
            ' attribute on the same element, which gives this column's own width of 200.
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Width"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "幅"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Height"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "高さ"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            ' CreationDate and ModifiedDate are Visible true here, yet they are not among the
            ' eight rows of detailcolsdef.xaf. Ten columns are Visible true, and the default
            ' selection writes eight of them.
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "CreationDate"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "作成時刻"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "ModifiedDate"
            attCaption = xmlDoc.CreateAttribute("Caption") : attCaption.Value = "更新時刻"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            attVisible = xmlDoc.CreateAttribute("Visible") : attVisible.Value = "true"
            attOptionType = xmlDoc.CreateAttribute("OptionType") : attOptionType.Value = ""
            attOptionValue = xmlDoc.CreateAttribute("OptionValue") : attOptionValue.Value = ""
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attCaption)
            nodeGroup.Attributes.Append(attWidth) : nodeGroup.Attributes.Append(attVisible)
            nodeGroup.Attributes.Append(attOptionType) : nodeGroup.Attributes.Append(attOptionValue)
            xmlDoc("root").AppendChild(nodeGroup)

            ' Save writes the whole document back to path, replacing the earlier file content with
            ' the loaded rows plus the thirteen appended here.
            xmlDoc.Save(path)

            CreateDetailColumnsDefinitionXAF = True
        Catch ex As Exception
            CreateDetailColumnsDefinitionXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Writes detailcolsdef.xaf, the default column selection, as eight rows with only Type and
    ''' Width. Each Type is one of the Visible true columns in detailcolsdefinition.xaf, such as
    ''' TagName and Keyword rather than Tag. Keep the spellings identical in both lists if either
    ''' one changes. It appends without clearing root.
    ''' </summary>
    Public Function CreateDefaultDetailColumnsXAF(ByVal ProjectSettingPath As String) As Boolean
        Try
            ' This uses the same folder as detailcolsdefinition.xaf, and again the folder is not
            ' created, so ProjectSettingPath has to exist already.
            Dim path As String = ProjectSettingPath & "/detailcolsdef.xaf"
            Dim catalog As New CatalogEdit(path)
            catalog.Create()

            Dim xmlDoc As New XmlDocument
            Dim nodeGroup As XmlElement
            Dim attType As XmlAttribute
            Dim attWidth As XmlAttribute

            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(path)
            ' Rows here carry only Type and Width. Caption, Visible and the option attributes are
            ' not repeated, so Type is the only link back to the full definition.
            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "FileName"
            ' Each selected column starts at width 200, the same value the definition file gives
            ' every column.
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            ' Rows are appended in the order FileName, AlbumName, Extension, FileSize, TagName,
            ' Keyword, Width, Height, which matches their relative order in the definition file.
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "AlbumName"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Extension"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "FileSize"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            ' TagName is used here, not TagID. The ID columns are the Visible false ones in the
            ' definition file and none of them is selected.
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "TagName"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Keyword"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            ' This Type is again the Width column, not an attribute, and its own Width attribute
            ' is 200.
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Width"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("column")
            attType = xmlDoc.CreateAttribute("Type") : attType.Value = "Height"
            attWidth = xmlDoc.CreateAttribute("Width") : attWidth.Value = "200"
            nodeGroup.Attributes.Append(attType) : nodeGroup.Attributes.Append(attWidth)
            xmlDoc("root").AppendChild(nodeGroup)

            ' Only the eight new rows are added. Any rows already in the file stay ahead of them
            ' when Save writes the document back.
            xmlDoc.Save(path)

            CreateDefaultDetailColumnsXAF = True
        Catch ex As Exception
            CreateDefaultDetailColumnsXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Writes system/keymapdef.xaf relative to the process working directory, not to a project
    ''' folder. Root is cleared first, so the file holds exactly the rows added below. Each row
    ''' gives a command name, a group (system or user) and up to four key names, with unused slots
    ''' as empty strings.
    ''' </summary>
    Public Function CreateDefaultKeymapXAF() As Boolean
        Try
            ' A relative path resolves against the current working directory when the call runs,
            ' so changing the working directory first writes to a different system folder. This
            ' function does not create the system folder.
            Dim path As String = "system/keymapdef.xaf"
            Dim catalog As New CatalogEdit(path)
            ' CatalogEdit gets the same relative path as Load and Save, so all three resolve it
            ' against the same working directory.
            catalog.Create()

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(path)
            ' RemoveAll on an XmlElement drops the root's attributes as well as its children. The
            ' root is therefore bare before the defaults go in, and rerunning this function never
            ' doubles the rows.
            xmlDoc("root").RemoveAll()

            ' SELECT_VIEW is bound to Ctrl plus Alt alone, with no other key. Keys are listed
            ' modifiers first, as in ZOOM_UP with Ctrl, Shift, Up.
            AddKeymapNode(xmlDoc, "SELECT_VIEW", "system", "Ctrl", "Alt", "", "")
            ' A single-key command fills Keys1 and passes empty strings for the other three slots,
            ' so each row still has all four Keys attributes.
            AddKeymapNode(xmlDoc, "OPEN_OBJECT", "system", "Return", "", "", "")
            AddKeymapNode(xmlDoc, "SELECT_OBJECT", "system", "Space", "", "", "")
            AddKeymapNode(xmlDoc, "CLOSE_VIEW", "system", "Escape", "", "", "")
            ' MOVE_BEFORE, MOVE_AFTER, MOVE_UP and MOVE_DOWN take the four arrow keys Left, Right,
            ' Up and Down, one key each.
            AddKeymapNode(xmlDoc, "MOVE_BEFORE", "system", "Left", "", "", "")
            AddKeymapNode(xmlDoc, "MOVE_AFTER", "system", "Right", "", "", "")
            AddKeymapNode(xmlDoc, "MOVE_UP", "system", "Up", "", "", "")
            AddKeymapNode(xmlDoc, "MOVE_DOWN", "system", "Down", "", "", "")
            ' MOVE_FIRST and MOVE_LAST use Home and End with no modifier.
            AddKeymapNode(xmlDoc, "MOVE_FIRST", "system", "Home", "", "", "")
            AddKeymapNode(xmlDoc, "MOVE_LAST", "system", "End", "", "", "")
            AddKeymapNode(xmlDoc, "WHEEL_PAGEUP", "system", "PageUp", "", "", "")
            AddKeymapNode(xmlDoc, "WHEEL_PAGEDOWN", "system", "PageDown", "", "", "")
            ' WHEEL_LINEUP and WHEEL_LINEDOWN add Ctrl to the PageUp and PageDown keys that the
            ' two page rows above use alone, so each pair differs only by that modifier.
            AddKeymapNode(xmlDoc, "WHEEL_LINEUP", "system", "Ctrl", "PageUp", "", "")
            AddKeymapNode(xmlDoc, "WHEEL_LINEDOWN", "system", "Ctrl", "PageDown", "", "")
            ' ZOOM_UP, ZOOM_DOWN and OPEN_APP_INFO are the system rows that fill three slots. No
            ' row in this function fills Keys4, so it is always written empty.
            AddKeymapNode(xmlDoc, "ZOOM_UP", "system", "Ctrl", "Shift", "Up", "")
            AddKeymapNode(xmlDoc, "ZOOM_DOWN", "system", "Ctrl", "Shift", "Down", "")
            AddKeymapNode(xmlDoc, "OPEN_APP_INFO", "system", "Ctrl", "Shift", "V", "")

            ' From here on every row uses group user; the rows above use system.
            AddKeymapNode(xmlDoc, "EXEC1", "user", "F5", "", "", "")
            ' The user rows mostly pair Ctrl with one letter or digit, as EXEC2 does with Ctrl and
            ' D. EXEC1 uses F5 alone.
            AddKeymapNode(xmlDoc, "EXEC2", "user", "Ctrl", "D", "", "")
            ' BACK uses Alt with Up, while MOVE_UP above uses Up alone. The Alt modifier alone
            ' separates the two commands.
            AddKeymapNode(xmlDoc, "BACK", "user", "Alt", "Up", "", "")
            AddKeymapNode(xmlDoc, "ALLSELECTSET", "user", "Ctrl", "A", "", "")
            ' ALLSELECTCLR is ALLSELECTSET's Ctrl A with Shift placed between them, following the
            ' modifiers-first order.
            AddKeymapNode(xmlDoc, "ALLSELECTCLR", "user", "Ctrl", "Shift", "A", "")
            AddKeymapNode(xmlDoc, "CHANGE_VIEW", "user", "Ctrl", "U", "", "")


            AddKeymapNode(xmlDoc, "CHANGE_LIBRARYVIEW", "user", "Ctrl", "L", "", "")
            AddKeymapNode(xmlDoc, "CHANGE_FILEVIEW", "user", "Ctrl", "I", "", "")
            AddKeymapNode(xmlDoc, "CHANGE_SELECTOPTION", "user", "Ctrl", "S", "", "")
            ' CHANGE_MODE, CHANGE_ORDER and OPEN_SYSTEM_OPTION have all four key slots empty, so
            ' they are written with no default binding.
            AddKeymapNode(xmlDoc, "CHANGE_MODE", "user", "", "", "", "")
            AddKeymapNode(xmlDoc, "CHANGE_ORDER", "user", "", "", "", "")
            ' DISP_ALBUM through DISP_MINIALBUM take Ctrl with the digits 1 to 7 in order. For
            ' example, DISP_TRUSH is the fourth and gets Ctrl 4.
            AddKeymapNode(xmlDoc, "DISP_ALBUM", "user", "Ctrl", "1", "", "")
            AddKeymapNode(xmlDoc, "DISP_TAG", "user", "Ctrl", "2", "", "")
            AddKeymapNode(xmlDoc, "DISP_KEYWORD", "user", "Ctrl", "3", "", "")
            AddKeymapNode(xmlDoc, "DISP_TRUSH", "user", "Ctrl", "4", "", "")
            AddKeymapNode(xmlDoc, "DISP_TAGTREE", "user", "Ctrl", "5", "", "")
            AddKeymapNode(xmlDoc, "DISP_TAGLIST", "user", "Ctrl", "6", "", "")
            AddKeymapNode(xmlDoc, "DISP_MINIALBUM", "user", "Ctrl", "7", "", "")
            AddKeymapNode(xmlDoc, "TAGSET", "user", "Ctrl", "T", "", "")
            AddKeymapNode(xmlDoc, "KEYWORDSET", "user", "Ctrl", "K", "", "")
            AddKeymapNode(xmlDoc, "OPEN_MANAGER", "user", "Ctrl", "M", "", "")
            ' OPEN_ALBUM_MANAGER, OPEN_TAG_MANAGER and OPEN_KEYWORD_MANAGER take Ctrl with F10,
            ' F11 and F12 in that order.
            AddKeymapNode(xmlDoc, "OPEN_ALBUM_MANAGER", "user", "Ctrl", "F10", "", "")
            AddKeymapNode(xmlDoc, "OPEN_TAG_MANAGER", "user", "Ctrl", "F11", "", "")
            AddKeymapNode(xmlDoc, "OPEN_KEYWORD_MANAGER", "user", "Ctrl", "F12", "", "")
            AddKeymapNode(xmlDoc, "OPEN_PROJECT_OPTION", "user", "Ctrl", "O", "", "")
            AddKeymapNode(xmlDoc, "OPEN_SYSTEM_OPTION", "user", "", "", "", "")
            ' OPEN_EDIT uses Ctrl E and OPEN_EXPORT uses Ctrl Shift E, so they differ only by
            ' Shift. OPEN_IMPORT follows the same pattern with I.
            AddKeymapNode(xmlDoc, "OPEN_EDIT", "user", "Ctrl", "E", "", "")

            AddKeymapNode(xmlDoc, "OPEN_PRINT", "user", "Ctrl", "P", "", "")
            AddKeymapNode(xmlDoc, "OPEN_EXPORT", "user", "Ctrl", "Shift", "E", "")
            ' Apart from the three unbound rows, no two rows here share a key list. Nothing in
            ' this function checks for clashes, so a new row that repeats an existing list would
            ' be written as given.
            AddKeymapNode(xmlDoc, "OPEN_IMPORT", "user", "Ctrl", "Shift", "I", "")

            ' Because root was emptied after Load, Save writes exactly the system and user rows
            ' listed above, whatever the file held before.
            xmlDoc.Save(path)

            CreateDefaultKeymapXAF = True

        Catch ex As Exception
            CreateDefaultKeymapXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Appends one keymap element to root with the attributes Name, Type and Keys1 to Keys4, in
    ''' that order. The document must have a root element, or the last line throws and the exception
    ''' reaches the caller's Catch. The sub only adds to the document and never replaces the
    ''' reference.
    ''' </summary>
    Public Sub AddKeymapNode(ByRef XmlDoc As XmlDocument, _
                                ByVal Name As String, ByVal Type As String, _
                                ByVal Keys1 As String, ByVal Keys2 As String, ByVal Keys3 As String, ByVal Keys4 As String)

        ' The element and attributes are created by the same XmlDocument they are appended to.
        ' AppendChild rejects a node that another document created, so each caller's document has
        ' to be the one passed in.
        Dim nodeGroup As XmlElement = XmlDoc.CreateElement("keymap")
        ' Values are stored exactly as passed. An empty string gives an attribute with an empty
        ' value, which is how unbound key slots and unbound commands are written.
        Dim attName As XmlAttribute = XmlDoc.CreateAttribute("Name") : attName.Value = Name
        Dim attType As XmlAttribute = XmlDoc.CreateAttribute("Type") : attType.Value = Type
        Dim attKeys1 As XmlAttribute = XmlDoc.CreateAttribute("Keys1") : attKeys1.Value = Keys1
        Dim attKeys2 As XmlAttribute = XmlDoc.CreateAttribute("Keys2") : attKeys2.Value = Keys2
        Dim attKeys3 As XmlAttribute = XmlDoc.CreateAttribute("Keys3") : attKeys3.Value = Keys3
        Dim attKeys4 As XmlAttribute = XmlDoc.CreateAttribute("Keys4") : attKeys4.Value = Keys4
        nodeGroup.Attributes.Append(attName)
        nodeGroup.Attributes.Append(attType)
        nodeGroup.Attributes.Append(attKeys1)
        nodeGroup.Attributes.Append(attKeys2)
        nodeGroup.Attributes.Append(attKeys3)
        nodeGroup.Attributes.Append(attKeys4)
        ' The indexer looks up the document's child element named root again on every call. Each
        ' new keymap element goes to the end of root, so rows appear in call order.
        XmlDoc("root").AppendChild(nodeGroup)
    End Sub


    ''' <summary>
    ''' Writes system/image.xaf with five image types, appending without clearing root. Extension
    ''' holds extensions without dots, each followed by a semicolon, so "jpg;jpe;jpeg;" is three
    ''' entries. Only GIF has Animate true. Every type has LoadType system and an empty Path.
    ''' </summary>
    Public Function CreateDefaultImageXAF() As Boolean
        Try
            ' Like the keymap file, this path is relative to the working directory, and the system
            ' folder is not created here.
            Dim path As String = "system/image.xaf"
            Dim catalog As New CatalogEdit(path)
            catalog.Create()

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' Root is not cleared after loading, so the five type rows are added after any types
            ' the file already holds. A second run therefore adds another five.
            xmlDoc.Load(path)

            Dim nodeGroup As XmlElement

            nodeGroup = xmlDoc.CreateElement("type")
            ' The six attribute variables are declared once here and reassigned in the PNG, BMP,
            ' TIFF and GIF blocks below, each time to newly created nodes.
            Dim NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "JPEG"
            ' Extension values are lower case with each entry ending in a semicolon. JPEG is the
            ' only type that lists more than one extension.
            Dim ExtAtt = xmlDoc.CreateAttribute("Extension") : ExtAtt.Value = "jpg;jpe;jpeg;"
            ' All five types are written with Use true and LoadType system, so none starts
            ' disabled.
            Dim UseAtt = xmlDoc.CreateAttribute("Use") : UseAtt.Value = "true"
            Dim AnimAtt = xmlDoc.CreateAttribute("Animate") : AnimAtt.Value = "false"
            Dim LoadTypeAtt = xmlDoc.CreateAttribute("LoadType") : LoadTypeAtt.Value = "system"
            ' The attribute is named Path even though the variable is called PackageAtt. With
            ' LoadType system, every row leaves Path empty.
            Dim PackageAtt = xmlDoc.CreateAttribute("Path") : PackageAtt.Value = ""
            nodeGroup.Attributes.Append(NameAtt)
            nodeGroup.Attributes.Append(ExtAtt)
            nodeGroup.Attributes.Append(UseAtt)
            nodeGroup.Attributes.Append(AnimAtt)
            nodeGroup.Attributes.Append(LoadTypeAtt)
            nodeGroup.Attributes.Append(PackageAtt)

            ' Types reach root in the order JPEG, PNG, BMP, TIFF, GIF, which is the order they
            ' appear in the saved file.
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("type")
            NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "PNG"
            ExtAtt = xmlDoc.CreateAttribute("Extension") : ExtAtt.Value = "png;"
            UseAtt = xmlDoc.CreateAttribute("Use") : UseAtt.Value = "true"
            AnimAtt = xmlDoc.CreateAttribute("Animate") : AnimAtt.Value = "false"
            LoadTypeAtt = xmlDoc.CreateAttribute("LoadType") : LoadTypeAtt.Value = "system"
            PackageAtt = xmlDoc.CreateAttribute("Path") : PackageAtt.Value = ""
            nodeGroup.Attributes.Append(NameAtt)
            nodeGroup.Attributes.Append(ExtAtt)
            nodeGroup.Attributes.Append(UseAtt)
            nodeGroup.Attributes.Append(AnimAtt)
            nodeGroup.Attributes.Append(LoadTypeAtt)
            nodeGroup.Attributes.Append(PackageAtt)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("type")
            NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "BMP"
            ExtAtt = xmlDoc.CreateAttribute("Extension") : ExtAtt.Value = "bmp;"
            UseAtt = xmlDoc.CreateAttribute("Use") : UseAtt.Value = "true"
            AnimAtt = xmlDoc.CreateAttribute("Animate") : AnimAtt.Value = "false"
            LoadTypeAtt = xmlDoc.CreateAttribute("LoadType") : LoadTypeAtt.Value = "system"
            PackageAtt = xmlDoc.CreateAttribute("Path") : PackageAtt.Value = ""
            nodeGroup.Attributes.Append(NameAtt)
            nodeGroup.Attributes.Append(ExtAtt)
            nodeGroup.Attributes.Append(UseAtt)
            nodeGroup.Attributes.Append(AnimAtt)
            nodeGroup.Attributes.Append(LoadTypeAtt)
            nodeGroup.Attributes.Append(PackageAtt)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("type")
            NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "TIFF"
            ExtAtt = xmlDoc.CreateAttribute("Extension") : ExtAtt.Value = "tiff;"
            UseAtt = xmlDoc.CreateAttribute("Use") : UseAtt.Value = "true"
            AnimAtt = xmlDoc.CreateAttribute("Animate") : AnimAtt.Value = "false"
            LoadTypeAtt = xmlDoc.CreateAttribute("LoadType") : LoadTypeAtt.Value = "system"
            PackageAtt = xmlDoc.CreateAttribute("Path") : PackageAtt.Value = ""
            nodeGroup.Attributes.Append(NameAtt)
            nodeGroup.Attributes.Append(ExtAtt)
            nodeGroup.Attributes.Append(UseAtt)
            nodeGroup.Attributes.Append(AnimAtt)
            nodeGroup.Attributes.Append(LoadTypeAtt)
            nodeGroup.Attributes.Append(PackageAtt)
            xmlDoc("root").AppendChild(nodeGroup)

            nodeGroup = xmlDoc.CreateElement("type")
            ' GIF is the last type appended, and its block differs from the others only in Name,
            ' Extension and Animate true.
            NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "GIF"
            ExtAtt = xmlDoc.CreateAttribute("Extension") : ExtAtt.Value = "gif;"
            UseAtt = xmlDoc.CreateAttribute("Use") : UseAtt.Value = "true"
            AnimAtt = xmlDoc.CreateAttribute("Animate") : AnimAtt.Value = "true"
            LoadTypeAtt = xmlDoc.CreateAttribute("LoadType") : LoadTypeAtt.Value = "system"
            PackageAtt = xmlDoc.CreateAttribute("Path") : PackageAtt.Value = ""
            nodeGroup.Attributes.Append(NameAtt)
            nodeGroup.Attributes.Append(ExtAtt)
            nodeGroup.Attributes.Append(UseAtt)
            nodeGroup.Attributes.Append(AnimAtt)
            nodeGroup.Attributes.Append(LoadTypeAtt)
            nodeGroup.Attributes.Append(PackageAtt)
            xmlDoc("root").AppendChild(nodeGroup)

            ' Save writes the document back with the five new types following whatever the loaded
            ' file contained.
            xmlDoc.Save(path)

            CreateDefaultImageXAF = True

        Catch ex As Exception
            CreateDefaultImageXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Writes system/archiver.xaf with a single ZIP row, appending without clearing root. These
    ''' rows carry no Animate attribute, unlike image.xaf, but otherwise use the same Extension,
    ''' Use, LoadType and Path layout.
    ''' </summary>
    Public Function CreateDefaultArchiverXAF() As Boolean
        Try
            ' This is another working-directory-relative path in the system folder, which is not
            ' created here either.
            Dim path As String = "system/archiver.xaf"
            Dim catalog As New CatalogEdit(path)
            catalog.Create()

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(path)

            Dim nodeGroup As XmlElement

            nodeGroup = xmlDoc.CreateElement("type")
            Dim NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "ZIP"
            ' A single extension gets the same trailing semicolon as in image.xaf, so both files
            ' can be split the same way.
            Dim ExtAtt = xmlDoc.CreateAttribute("Extension") : ExtAtt.Value = "zip;"
            Dim UseAtt = xmlDoc.CreateAttribute("Use") : UseAtt.Value = "true"
            Dim LoadTypeAtt = xmlDoc.CreateAttribute("LoadType") : LoadTypeAtt.Value = "system"
            Dim PackageAtt = xmlDoc.CreateAttribute("Path") : PackageAtt.Value = ""
            nodeGroup.Attributes.Append(NameAtt)
            nodeGroup.Attributes.Append(ExtAtt)
            nodeGroup.Attributes.Append(UseAtt)
            nodeGroup.Attributes.Append(LoadTypeAtt)
            nodeGroup.Attributes.Append(PackageAtt)

            ' Only one type element is appended, and root is not cleared, so each run adds one ZIP
            ' row.
            xmlDoc("root").AppendChild(nodeGroup)

            xmlDoc.Save(path)

            CreateDefaultArchiverXAF = True
        Catch ex As Exception
            CreateDefaultArchiverXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Writes tagkeymapdef.xaf with 36 keymap rows, one per digit and letter key, all with an empty
    ''' Name and group user. Unlike the sort and column writers, it creates ProjectSettingPath
    ''' first. An empty or Nothing path makes CreateDirectory throw, which returns False.
    ''' </summary>
    Public Function CreateDefaultTagKeymapXAF(ByVal ProjectSettingPath As String) As Boolean
        Try
            ' Unlike the sort and column writers, this one works on the folder path first and adds
            ' the file name only after making sure the folder exists.
            Dim path As String = ProjectSettingPath

            ' Directory.CreateDirectory also creates any missing parent folders.
            If IO.Directory.Exists(path) = False Then
                IO.Directory.CreateDirectory(path)
            End If
            ' The file name is joined only after the folder step, so CreateDirectory receives the
            ' folder and not the file path.
            path = path & "/tagkeymapdef.xaf"


            Dim catalog As New CatalogEdit(path)
            ' Create runs after the folder is ensured. The load below depends on the file being at
            ' path by then.
            catalog.Create()

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' Root is cleared right after loading, which also drops any attributes on root itself.
            xmlDoc.Load(path)
            ' Clearing root keeps the row count at exactly 10 + 26 = 36 however often this runs.
            xmlDoc("root").RemoveAll()

            ' Digits run 1 through 9, and 0 is added after the loop, so 0 is the tenth row rather
            ' than the first.
            For i As Integer = 1 To 9
                ' Each row sets only Keys1 to the key and leaves Name empty, so every key starts
                ' with no tag assigned. For i = 3, CStr(3) gives the text 3.
                AddSetTagKeymapNode(xmlDoc, "", "user", CStr(i), "", "", "")
            Next i
            ' CStr(0) gives the text 0. It is the tenth row, so ten digit rows exist before the
            ' first letter.
            AddSetTagKeymapNode(xmlDoc, "", "user", CStr(0), "", "", "")

            ' Chr(64 + i) runs from Chr(65) "A" for i = 1 to Chr(90) "Z" for i = 26, so only
            ' upper-case letters are written.
            For i As Integer = 1 To 26
                ' Letters follow the digits, so rows 11 to 36 hold A to Z. Row 11 is A, from i =
                ' 1, and row 36 is Z, from i = 26.
                AddSetTagKeymapNode(xmlDoc, "", "user", CStr(Chr(64 + i)), "", "", "")
            Next i

            ' Save writes exactly these 36 keymap rows, because root was emptied first.
            xmlDoc.Save(path)

            CreateDefaultTagKeymapXAF = True

        Catch ex As Exception
            CreateDefaultTagKeymapXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Writes tagclickerdef.xaf with 200 clicker slots. It creates the folder first, like the tag
    ''' keymap writer, and clears root so reruns keep exactly 200 rows.
    ''' </summary>
    Public Function CreateDefaultTagClickerXAF(ByVal ProjectSettingPath As String) As Boolean
        Try
            ' As with the tag keymap writer, the folder is checked and created before the file
            ' name is joined on.
            Dim path As String = ProjectSettingPath

            If IO.Directory.Exists(path) = False Then
                IO.Directory.CreateDirectory(path)
            End If
            ' The file name is joined after the folder step, so CreateDirectory receives only the
            ' folder.
            path = path & "/tagclickerdef.xaf"


            Dim catalog As New CatalogEdit(path)
            catalog.Create()

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(path)
            ' Clearing root before the loop keeps the count fixed: after any number of runs the
            ' file holds clicker rows 1 to 200 once each.
            xmlDoc("root").RemoveAll()

            ' No runs from 1 to 200, not from 0, and every Name starts empty.
            For i As Integer = 1 To 200
                ' Each clicker element gets No and then Name. A new element is created on every
                ' pass of the loop, so no node is reused.
                Dim nodeGroup As XmlElement = xmlDoc.CreateElement("clicker")
                ' attName writes the No attribute and attType writes Name.
                Dim attName As XmlAttribute = xmlDoc.CreateAttribute("No") : attName.Value = CStr(i)
                Dim attType As XmlAttribute = xmlDoc.CreateAttribute("Name") : attType.Value = ""
                nodeGroup.Attributes.Append(attName)
                nodeGroup.Attributes.Append(attType)
                ' Rows are appended in ascending No order, so the last element has No 200.
                xmlDoc("root").AppendChild(nodeGroup)
            Next i

            ' Save writes the 200 new rows in place of whatever root held when the file was
            ' loaded.
            xmlDoc.Save(path)

            CreateDefaultTagClickerXAF = True

        Catch ex As Exception
            CreateDefaultTagClickerXAF = False
        End Try
    End Function

    ''' <summary>
    ''' Produces the same keymap element and attribute layout as AddKeymapNode, so tag keymap rows
    ''' and command keymap rows share one shape.
    ''' </summary>
    Public Sub AddSetTagKeymapNode(ByRef XmlDoc As XmlDocument, _
                            ByVal Name As String, ByVal Type As String, _
                            ByVal Keys1 As String, ByVal Keys2 As String, ByVal Keys3 As String, ByVal Keys4 As String)

        ' This sub is a separate copy of AddKeymapNode's body, so a change to the row shape must
        ' be made in both subs for the two files to stay alike.
        Dim nodeGroup As XmlElement = XmlDoc.CreateElement("keymap")
        Dim attName As XmlAttribute = XmlDoc.CreateAttribute("Name") : attName.Value = Name
        Dim attType As XmlAttribute = XmlDoc.CreateAttribute("Type") : attType.Value = Type
        Dim attKeys1 As XmlAttribute = XmlDoc.CreateAttribute("Keys1") : attKeys1.Value = Keys1
        Dim attKeys2 As XmlAttribute = XmlDoc.CreateAttribute("Keys2") : attKeys2.Value = Keys2
        Dim attKeys3 As XmlAttribute = XmlDoc.CreateAttribute("Keys3") : attKeys3.Value = Keys3
        Dim attKeys4 As XmlAttribute = XmlDoc.CreateAttribute("Keys4") : attKeys4.Value = Keys4
        nodeGroup.Attributes.Append(attName)
        nodeGroup.Attributes.Append(attType)
        nodeGroup.Attributes.Append(attKeys1)
        nodeGroup.Attributes.Append(attKeys2)
        nodeGroup.Attributes.Append(attKeys3)
        nodeGroup.Attributes.Append(attKeys4)
        ' As in AddKeymapNode, each new element goes to the end of the document's root, so tag
        ' keymap rows keep the order of their calls.
        XmlDoc("root").AppendChild(nodeGroup)
    End Sub

    ''' <summary>
    ''' Writes netlists.xaf under NetFolderPath, creating the folder and any missing parents if
    ''' needed. Root is cleared first, so the file holds only the board rows chosen below. An empty
    ''' or Nothing folder path makes CreateDirectory throw, which returns False.
    ''' </summary>
    Public Function CreateDefaultNetListsXAF(ByVal NetFolderPath As String) As Boolean
        Try
            ' The folder is checked and created before the file name is joined on, as in the two
            ' tag writers.
            Dim path As String = NetFolderPath

            If IO.Directory.Exists(path) = False Then
                IO.Directory.CreateDirectory(path)
            End If
            ' The file name is joined only after the folder step.
            path = path & "/netlists.xaf"

            Dim catalog As New CatalogEdit(path)
            catalog.Create()

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(path)
            ' Because root is cleared, turning UseNetLists off and running this again shrinks the
            ' file from four boards to one instead of keeping the other three.
            xmlDoc("root").RemoveAll()

            ' Only a returned value of exactly "true" selects all four boards: danbooru,
            ' anime-pictures, yande.re and konachan. Any other value writes danbooru alone. The
            ' danbooru row is written identically in both branches, so a change to it has to be
            ' made in both places.
            If CatalogModules.ReadConfig("SystemSetting.cfg", "UseNetLists") = "true" Then
                'danbooru
                Dim nodeGroup As XmlElement = xmlDoc.CreateElement("setting")
                ' ID and Name can differ, as anime-pictures and anime-pictures.net show.
                Dim IDAtt As XmlAttribute = xmlDoc.CreateAttribute("ID") : IDAtt.Value = "danbooru"
                Dim NameAtt As XmlAttribute = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "danbooru"
                Dim URLAtt As XmlAttribute = xmlDoc.CreateAttribute("Url") : URLAtt.Value = "http://danbooru.donmai.us"
                ' Each setting element gets nine attributes in a fixed order: ID, Name, Url, the
                ' three flag attributes, and the three parameter attributes, with each flag
                ' directly before its parameter.
                Dim isTagListAtt As XmlAttribute = xmlDoc.CreateAttribute("isTagList") : isTagListAtt.Value = "true"
                ' Every board starts with isTagList, isOrder and isSizeParam true, and with
                ' TagListURL, OrderParam and SizeParam empty.
                Dim TagListURLAtt As XmlAttribute = xmlDoc.CreateAttribute("TagListURL") : TagListURLAtt.Value = ""
                Dim isOrderAtt As XmlAttribute = xmlDoc.CreateAttribute("isOrder") : isOrderAtt.Value = "true"
                Dim OrderParamAtt As XmlAttribute = xmlDoc.CreateAttribute("OrderParam") : OrderParamAtt.Value = ""
                Dim isSizeParamAtt As XmlAttribute = xmlDoc.CreateAttribute("isSizeParam") : isSizeParamAtt.Value = "true"
                Dim SizeParamAtt As XmlAttribute = xmlDoc.CreateAttribute("SizeParam") : SizeParamAtt.Value = ""
                nodeGroup.Attributes.Append(IDAtt)
                nodeGroup.Attributes.Append(NameAtt)
                nodeGroup.Attributes.Append(URLAtt)
                nodeGroup.Attributes.Append(isTagListAtt)
                nodeGroup.Attributes.Append(TagListURLAtt)
                nodeGroup.Attributes.Append(isOrderAtt)
                nodeGroup.Attributes.Append(OrderParamAtt)
                nodeGroup.Attributes.Append(isSizeParamAtt)
                nodeGroup.Attributes.Append(SizeParamAtt)
                ' danbooru is appended first in both branches, so it is the first setting row
                ' whichever branch runs.
                xmlDoc("root").AppendChild(nodeGroup)
                'anime-pictures
                nodeGroup = xmlDoc.CreateElement("setting")
                ' The anime-pictures block reuses the variables declared for danbooru, creating
                ' new nodes for each so the danbooru row stays unchanged.
                IDAtt = xmlDoc.CreateAttribute("ID") : IDAtt.Value = "anime-pictures"
                NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "anime-pictures.net"
                URLAtt = xmlDoc.CreateAttribute("Url") : URLAtt.Value = "http://anime-pictures.net"
                isTagListAtt = xmlDoc.CreateAttribute("isTagList") : isTagListAtt.Value = "true"
                TagListURLAtt = xmlDoc.CreateAttribute("TagListURL") : TagListURLAtt.Value = ""
                isOrderAtt = xmlDoc.CreateAttribute("isOrder") : isOrderAtt.Value = "true"
                OrderParamAtt = xmlDoc.CreateAttribute("OrderParam") : OrderParamAtt.Value = ""
                isSizeParamAtt = xmlDoc.CreateAttribute("isSizeParam") : isSizeParamAtt.Value = "true"
                SizeParamAtt = xmlDoc.CreateAttribute("SizeParam") : SizeParamAtt.Value = ""
                nodeGroup.Attributes.Append(IDAtt)
                nodeGroup.Attributes.Append(NameAtt)
                nodeGroup.Attributes.Append(URLAtt)
                nodeGroup.Attributes.Append(isTagListAtt)
                nodeGroup.Attributes.Append(TagListURLAtt)
                nodeGroup.Attributes.Append(isOrderAtt)
                nodeGroup.Attributes.Append(OrderParamAtt)
                nodeGroup.Attributes.Append(isSizeParamAtt)
                nodeGroup.Attributes.Append(SizeParamAtt)
                xmlDoc("root").AppendChild(nodeGroup)
                'yande.re
                nodeGroup = xmlDoc.CreateElement("setting")
                ' yande.re uses the same text for ID and Name, as danbooru does.
                IDAtt = xmlDoc.CreateAttribute("ID") : IDAtt.Value = "yande.re"
                NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "yande.re"
                URLAtt = xmlDoc.CreateAttribute("Url") : URLAtt.Value = "https://yande.re/"
                isTagListAtt = xmlDoc.CreateAttribute("isTagList") : isTagListAtt.Value = "true"
                TagListURLAtt = xmlDoc.CreateAttribute("TagListURL") : TagListURLAtt.Value = ""
                isOrderAtt = xmlDoc.CreateAttribute("isOrder") : isOrderAtt.Value = "true"
                OrderParamAtt = xmlDoc.CreateAttribute("OrderParam") : OrderParamAtt.Value = ""
                isSizeParamAtt = xmlDoc.CreateAttribute("isSizeParam") : isSizeParamAtt.Value = "true"
                SizeParamAtt = xmlDoc.CreateAttribute("SizeParam") : SizeParamAtt.Value = ""
                nodeGroup.Attributes.Append(IDAtt)
                nodeGroup.Attributes.Append(NameAtt)
                nodeGroup.Attributes.Append(URLAtt)
                nodeGroup.Attributes.Append(isTagListAtt)
                nodeGroup.Attributes.Append(TagListURLAtt)
                nodeGroup.Attributes.Append(isOrderAtt)
                nodeGroup.Attributes.Append(OrderParamAtt)
                nodeGroup.Attributes.Append(isSizeParamAtt)
                nodeGroup.Attributes.Append(SizeParamAtt)
                xmlDoc("root").AppendChild(nodeGroup)
                'konachan.com
                nodeGroup = xmlDoc.CreateElement("setting")
                ' konachan keeps a short ID, while Name holds the full host name.
                IDAtt = xmlDoc.CreateAttribute("ID") : IDAtt.Value = "konachan"
                NameAtt = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "konachan.com"
                URLAtt = xmlDoc.CreateAttribute("Url") : URLAtt.Value = "http://konachan.com/"
                isTagListAtt = xmlDoc.CreateAttribute("isTagList") : isTagListAtt.Value = "true"
                TagListURLAtt = xmlDoc.CreateAttribute("TagListURL") : TagListURLAtt.Value = ""
                isOrderAtt = xmlDoc.CreateAttribute("isOrder") : isOrderAtt.Value = "true"
                OrderParamAtt = xmlDoc.CreateAttribute("OrderParam") : OrderParamAtt.Value = ""
                isSizeParamAtt = xmlDoc.CreateAttribute("isSizeParam") : isSizeParamAtt.Value = "true"
                SizeParamAtt = xmlDoc.CreateAttribute("SizeParam") : SizeParamAtt.Value = ""
                nodeGroup.Attributes.Append(IDAtt)
                nodeGroup.Attributes.Append(NameAtt)
                nodeGroup.Attributes.Append(URLAtt)
                nodeGroup.Attributes.Append(isTagListAtt)
                nodeGroup.Attributes.Append(TagListURLAtt)
                nodeGroup.Attributes.Append(isOrderAtt)
                nodeGroup.Attributes.Append(OrderParamAtt)
                nodeGroup.Attributes.Append(isSizeParamAtt)
                nodeGroup.Attributes.Append(SizeParamAtt)
                ' After this append root holds four setting rows, in the order danbooru,
                ' anime-pictures, yande.re, konachan.
                xmlDoc("root").AppendChild(nodeGroup)
            Else
                'danbooru
                Dim nodeGroup As XmlElement = xmlDoc.CreateElement("setting")
                ' Variables declared with Dim inside the If block are scoped to that block, so the
                ' Else branch declares its own set with the same names.
                Dim IDAtt As XmlAttribute = xmlDoc.CreateAttribute("ID") : IDAtt.Value = "danbooru"
                Dim NameAtt As XmlAttribute = xmlDoc.CreateAttribute("Name") : NameAtt.Value = "danbooru"
                Dim URLAtt As XmlAttribute = xmlDoc.CreateAttribute("Url") : URLAtt.Value = "http://danbooru.donmai.us"
                Dim isTagListAtt As XmlAttribute = xmlDoc.CreateAttribute("isTagList") : isTagListAtt.Value = "true"
                Dim TagListURLAtt As XmlAttribute = xmlDoc.CreateAttribute("TagListURL") : TagListURLAtt.Value = ""
                Dim isOrderAtt As XmlAttribute = xmlDoc.CreateAttribute("isOrder") : isOrderAtt.Value = "true"
                Dim OrderParamAtt As XmlAttribute = xmlDoc.CreateAttribute("OrderParam") : OrderParamAtt.Value = ""
                Dim isSizeParamAtt As XmlAttribute = xmlDoc.CreateAttribute("isSizeParam") : isSizeParamAtt.Value = "true"
                Dim SizeParamAtt As XmlAttribute = xmlDoc.CreateAttribute("SizeParam") : SizeParamAtt.Value = ""
                nodeGroup.Attributes.Append(IDAtt)
                nodeGroup.Attributes.Append(NameAtt)
                nodeGroup.Attributes.Append(URLAtt)
                nodeGroup.Attributes.Append(isTagListAtt)
                nodeGroup.Attributes.Append(TagListURLAtt)
                nodeGroup.Attributes.Append(isOrderAtt)
                nodeGroup.Attributes.Append(OrderParamAtt)
                nodeGroup.Attributes.Append(isSizeParamAtt)
                nodeGroup.Attributes.Append(SizeParamAtt)
                ' In this branch root ends with one setting row.
                xmlDoc("root").AppendChild(nodeGroup)
            End If


            ' Save writes only the rows chosen by the branch above, because root was emptied after
            ' Load.
            xmlDoc.Save(path)

            CreateDefaultNetListsXAF = True

        Catch ex As Exception
            CreateDefaultNetListsXAF = False
        End Try
    End Function
End Module
