Imports System.IO
Imports System.Xml
Imports System.Windows.Forms

''' <summary>
''' Loaders of the setting files that ModulesXAF and the manager forms write, into the
''' GlobalResource lists that their readers use; and picture counts of the library.
''' </summary>
Partial Public Module CoreModules

#Region "システム設定の読み込み"
    ''' <summary>
    ''' system/image.xaf (type@Name,Extension,Use,Animate,LoadType,Path) into
    ''' GlobalResource.ManagedImageTypeList; the entries with Use "true" only, since CheckFile and
    ''' ImageLoader take every entry of the list. A missing file is first written with the
    ''' defaults.
    ''' </summary>
    Public Sub ManagedImageTypeListLoad()
        Dim path As String = "system/image.xaf"
        If Not File.Exists(path) Then ModulesXAF.CreateDefaultImageXAF()
        GlobalResource.ManagedImageTypeList = New List(Of ManagedImageTypeInfo)
        For Each node As XmlNode In LoadSettingNodes(path, "type")
            Dim info As New ManagedImageTypeInfo
            info.Name = GetAttributeValue(node, "Name")
            info.Extension = LCase(GetAttributeValue(node, "Extension"))
            info.Use = (LCase(GetAttributeValue(node, "Use")) = "true")
            info.Animate = (LCase(GetAttributeValue(node, "Animate")) = "true")
            Select Case LCase(GetAttributeValue(node, "LoadType"))
                Case "system" : info.LoadType = ManagedImageLoadTypeInfo.System
                Case "susie", "susiedll", "spi", "dll" : info.LoadType = ManagedImageLoadTypeInfo.SusieDLL
                Case Else : info.LoadType = ManagedImageLoadTypeInfo.None
            End Select
            info.Path = GetAttributeValue(node, "Path")
            If info.Use Then GlobalResource.ManagedImageTypeList.Add(info)
        Next
    End Sub

    ''' <summary>
    ''' system/archiver.xaf (type@Name,Extension,Use,LoadType,Path) into
    ''' GlobalResource.LoadArchiverTypeList, every entry (the importer reports a disabled one). A
    ''' missing file is first written with the defaults.
    ''' </summary>
    Public Sub LoadArchiverTypeListLoad()
        Dim path As String = "system/archiver.xaf"
        If Not File.Exists(path) Then ModulesXAF.CreateDefaultArchiverXAF()
        GlobalResource.LoadArchiverTypeList = New List(Of LoadArchiverTypeInfo)
        For Each node As XmlNode In LoadSettingNodes(path, "type")
            Dim info As New LoadArchiverTypeInfo
            info.Name = GetAttributeValue(node, "Name")
            info.Extension = LCase(GetAttributeValue(node, "Extension"))
            info.Use = (LCase(GetAttributeValue(node, "Use")) = "true")
            Select Case LCase(GetAttributeValue(node, "LoadType"))
                Case "system" : info.LoadType = LoadArchiverLoadTypeInfo.System
                Case "dll" : info.LoadType = LoadArchiverLoadTypeInfo.DLL
                Case Else : info.LoadType = LoadArchiverLoadTypeInfo.None
            End Select
            info.Path = GetAttributeValue(node, "Path")
            GlobalResource.LoadArchiverTypeList.Add(info)
        Next
    End Sub

    ''' <summary>
    ''' system/keymapdef.xaf (keymap@Name,Type,Keys1..Keys4) into GlobalResource.KeymapTypeList
    ''' (the combined key in Keys1) and KeymapHashList (combined key code as Integer → Name). A
    ''' missing file is first written with the defaults.
    ''' </summary>
    Public Sub KeyboardMapLoad()
        Dim path As String = "system/keymapdef.xaf"
        If Not File.Exists(path) Then ModulesXAF.CreateDefaultKeymapXAF()
        GlobalResource.KeymapTypeList = New List(Of KeymapTypeInfo)
        GlobalResource.KeymapHashList = New Hashtable
        LoadKeymapNodes(path, GlobalResource.KeymapTypeList, GlobalResource.KeymapHashList, False)
    End Sub
#End Region

#Region "プロジェクト設定の読み込み"
    ''' <summary>
    ''' A tag keymap file (keymap@Name,Keys1..Keys4) into GlobalResource.TagKeymapTypeList and
    ''' TagKeymapHashList (combined key code as Integer → tag name). A plain digit key also
    ''' answers on the numeric keypad: its NumPad twin is added, which the keymap form neither
    ''' shows nor writes.
    ''' </summary>
    Public Sub TagKeyMapLoad(ByVal FilePath As String)
        GlobalResource.TagKeymapTypeList = New List(Of KeymapTypeInfo)
        GlobalResource.TagKeymapHashList = New Hashtable
        LoadKeymapNodes(FilePath, GlobalResource.TagKeymapTypeList, GlobalResource.TagKeymapHashList, True)
    End Sub

    ''' <summary>A tag clicker file (clicker@No,Name) into GlobalResource.TagClickerTypeList.</summary>
    Public Sub TagClickerLoad(ByVal FilePath As String)
        GlobalResource.TagClickerTypeList = New List(Of ClickerInfo)
        For Each node As XmlNode In LoadSettingNodes(FilePath, "clicker")
            Dim info As New ClickerInfo
            info.No = CInt(Val(GetAttributeValue(node, "No")))
            info.Name = GetAttributeValue(node, "Name")
            GlobalResource.TagClickerTypeList.Add(info)
        Next
    End Sub

    ''' <summary>SettingFolder/sortdef.xaf into GlobalResource.DefaultSortInfo; without the file, the built-in default order.</summary>
    Public Sub DefaultSortInfoLoad(ByVal SettingFolderPath As String)
        Dim si As SortInfo = SortModules.GetUserSortInfo(SettingFolderPath, "sortdef.xaf")
        If si.SortParam Is Nothing Then si = SortModules.GetDefaultSortInfo()
        GlobalResource.DefaultSortInfo = si
    End Sub

    ''' <summary>SettingFolder/detailcolsdefinition.xaf (column@Type,Caption,Width,Visible,OptionType,OptionValue) into GlobalResource.FileListViewItemDefList.</summary>
    Public Sub FileListViewItemDefLoad(ByVal SettingFolderPath As String)
        GlobalResource.FileListViewItemDefList = New List(Of FileListViewItemDef)
        For Each node As XmlNode In LoadSettingNodes(SettingFolderPath & "/detailcolsdefinition.xaf", "column")
            Dim def As New FileListViewItemDef
            def.Type = GetAttributeValue(node, "Type")
            def.Caption = GetAttributeValue(node, "Caption")
            def.Width = CInt(Val(GetAttributeValue(node, "Width")))
            def.Visible = (LCase(GetAttributeValue(node, "Visible")) = "true")
            def.OptionType = GetAttributeValue(node, "OptionType")
            def.OptionValue = GetAttributeValue(node, "OptionValue")
            GlobalResource.FileListViewItemDefList.Add(def)
        Next
    End Sub

    ''' <summary>
    ''' SettingFolder/detailcolsdef.xaf (column@Type,Width), the columns shown in the detail list,
    ''' into GlobalResource.FileListViewItemTypeList; each caption is taken from the column
    ''' definitions (FileListViewItemDefLoad), else the type name.
    ''' </summary>
    Public Sub FileListViewItemListLoad(ByVal SettingFolderPath As String)
        GlobalResource.FileListViewItemTypeList = New List(Of xbFileListViewItemType)
        For Each node As XmlNode In LoadSettingNodes(SettingFolderPath & "/detailcolsdef.xaf", "column")
            Dim item As New xbFileListViewItemType
            item.TypeName = GetAttributeValue(node, "Type")
            item.Width = CInt(Val(GetAttributeValue(node, "Width")))
            item.Caption = item.TypeName
            If GlobalResource.FileListViewItemDefList IsNot Nothing Then
                For Each def As FileListViewItemDef In GlobalResource.FileListViewItemDefList
                    If def.Type = item.TypeName Then
                        item.Caption = def.Caption
                        Exit For
                    End If
                Next
            End If
            GlobalResource.FileListViewItemTypeList.Add(item)
        Next
    End Sub
#End Region

#Region "読み込み共通"
    ''' <summary>The child elements named ElementName under root; none when the file is missing or unreadable.</summary>
    Private Function LoadSettingNodes(ByVal FilePath As String, ByVal ElementName As String) As List(Of XmlNode)
        Dim result As New List(Of XmlNode)
        If Not File.Exists(FilePath) Then Return result
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        Try
            doc.Load(FilePath)
        Catch ex As XmlException
            Return result
        End Try
        If doc("root") Is Nothing Then Return result
        For Each node As XmlNode In doc("root").ChildNodes
            If node.Name = ElementName Then result.Add(node)
        Next
        Return result
    End Function

    Private Sub LoadKeymapNodes(ByVal FilePath As String, ByVal TypeList As List(Of KeymapTypeInfo), ByVal HashList As Hashtable, ByVal NumPadTwin As Boolean)
        For Each node As XmlNode In LoadSettingNodes(FilePath, "keymap")
            Dim info As New KeymapTypeInfo
            info.Name = GetAttributeValue(node, "Name")
            info.Keys1 = ConvKeysStringToKeys(GetAttributeValue(node, "Keys1") & "+" & GetAttributeValue(node, "Keys2") & "+" & GetAttributeValue(node, "Keys3") & "+" & GetAttributeValue(node, "Keys4"))
            TypeList.Add(info)
            If info.Keys1 <> Keys.None AndAlso Len(info.Name) <> 0 Then HashList(CInt(info.Keys1)) = info.Name
            If NumPadTwin AndAlso info.Keys1 >= Keys.D0 AndAlso info.Keys1 <= Keys.D9 Then
                Dim twin As KeymapTypeInfo = info
                twin.Keys1 = Keys.NumPad0 + (info.Keys1 - Keys.D0)
                TypeList.Add(twin)
                If Len(twin.Name) <> 0 Then HashList(CInt(twin.Keys1)) = twin.Name
            End If
        Next
    End Sub
#End Region

#Region "件数"
    ''' <summary>Number of "file" entries in LibraryFolder/AlbumID/catalog.xif (0 without a catalog).</summary>
    Public Function GetAlbumFileCount(ByVal LibraryFolderPath As String, ByVal AlbumID As String) As Integer
        Dim path As String = LibraryFolderPath & "/" & AlbumID & "/catalog.xif"
        If Not File.Exists(path) Then Return 0
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(path)
        Return doc("root").GetElementsByTagName("file").Count
    End Function

    ''' <summary>Number of picture files (by the managed image types) in the album folders of the library, on disk.</summary>
    Public Function GetLibraryAllImageFileCount(ByVal LibraryFolderPath As String) As Integer
        Return CountLibraryImageFiles(LibraryFolderPath, False)
    End Function

    ''' <summary>As GetLibraryAllImageFileCount, letting the window process its messages after each album.</summary>
    Public Function GetLibraryAllImageFileCountSetDoEvents(ByVal LibraryFolderPath As String) As Integer
        Return CountLibraryImageFiles(LibraryFolderPath, True)
    End Function

    Private Function CountLibraryImageFiles(ByVal LibraryFolderPath As String, ByVal SetDoEvents As Boolean) As Integer
        Dim count As Integer = 0
        If Not Directory.Exists(LibraryFolderPath) Then Return 0
        For Each folder As String In Directory.GetDirectories(LibraryFolderPath)
            For Each filePath As String In Directory.GetFiles(folder)
                If csCoreModulesFile.CheckFile(filePath, False) Then count += 1
            Next
            If SetDoEvents Then Application.DoEvents()
        Next
        Return count
    End Function
#End Region

End Module
