Imports csCore

''' <summary>csCore: natural order, search criteria, filter and index catalogs, the view board's layout.</summary>
Public Class CoreTests

    ''' <summary>
    ''' Gives each test its own empty folder under the temp path, named by a new GUID, so the
    ''' catalog and index files of one test never meet those of another; nothing deletes it
    ''' afterwards.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Returns the document's top element only when it is named root; with any other top element
    ''' the indexer yields Nothing.
    ''' </summary>
    Private Shared Function Root(file As String) As Xml.XmlElement
        Dim doc As New Xml.XmlDocument
        doc.Load(file)
        Return doc("root")
    End Function

    ''' <summary>
    ''' The id and count stay Nothing and 0 unless given; only the "sea" tag of the index test gets
    ''' an id, which names its index file.
    ''' </summary>
    Private Shared Function Tag(name As String, Optional id As String = Nothing, Optional count As Integer = 0) As TagInfo
        Return New TagInfo With {.TagName = name, .TagID = id, .Count = count}
    End Function

    ''' <summary>
    ''' SetCriteriaType runs after the three fields are set, so the criterion gets its Type from
    ''' them, as the entries that GetFilterCatalog reads back do.
    ''' </summary>
    Private Shared Function Criteria(typeName As String, value As String, mark As String) As dsMACriteria
        Dim cr As New dsMACriteria With {.TypeName = typeName, .Value = value, .Mark = mark}
        CoreModules.SetCriteriaType(cr)
        Return cr
    End Function

    ''' <summary>
    ''' Builds a new file info on each call, so a test that changes it, as the Hidden flag below,
    ''' leaves the others untouched; its values make every criterion in CriteriaMatchByMark hold.
    ''' </summary>
    Private Shared Function Picture() As csFileInfo
        Return New csFileInfo With {.FileName = "Holiday_012.JPG", .Ext = "jpg", .Width = 800, .Height = 600,
            .Memo = "beach", .Priority = 3, .Tag = New List(Of TagInfo) From {Tag("sea"), Tag("summer")}}
    End Function

    ''' <summary>
    ''' Digit runs compare as numbers and letters without case: album1 &lt; Album2 &lt; Album02b,
    ''' since 02 equals 2 and the b comes after, &lt; Album10.
    ''' </summary>
    <Fact>
    Public Sub TagsSortInNaturalOrder()
        Dim tags As New List(Of TagInfo) From {Tag("Album10"), Tag("album1"), Tag("Album2"), Tag("Album02b")}
        tags.Sort(New TagInfoSorter)
        Assert.Equal({"album1", "Album2", "Album02b", "Album10"}, tags.Select(Function(t) t.TagName).ToArray())
    End Sub

    ''' <summary>
    ''' Name values match without regard to case ("holiday" and ".jpg" in "Holiday_012.JPG"), and
    ''' the ext value ".JPG" matches the stored "jpg".
    ''' </summary>
    <Fact>
    Public Sub CriteriaMatchByMark()
        Dim fi = Picture()
        For Each cr In {Criteria("name", "holiday", "L"), Criteria("name", "_01", "M"), Criteria("name", ".jpg", "R"),
                        Criteria("width", "800", ">="), Criteria("height", "1000", "<"), Criteria("ext", ".JPG", "="),
                        Criteria("tag", "sea", "="), Criteria("tag", "winter", "<>"), Criteria("tagcnt", "2", "="),
                        Criteria("priority", "3", "<="), Criteria("hidden", "show", Nothing)}
            Assert.True(CoreModules.isMatching(fi, cr), cr.TypeName & " " & cr.Mark & " " & cr.Value)
        Next
        ' The width is exactly 800, so ">=" holds and ">" fails on the boundary.
        Assert.False(CoreModules.isMatching(fi, Criteria("width", "800", ">")))
        Assert.False(CoreModules.isMatching(fi, Criteria("tag", "summer", "<>")))
        ' The same "hidden show" criterion that passed above fails once the file is hidden.
        fi.Hidden = True
        Assert.False(CoreModules.isMatching(fi, Criteria("hidden", "show", Nothing)))
    End Sub

    ''' <summary>
    ''' These settings are shared state in GlobalResource and stay set for later tests; with tags
    ''' searched by "M" and file names off, "umm" is found inside the tag "summer", while "Holiday"
    ''' appears only in the file name, so it is not found.
    ''' </summary>
    <Fact>
    Public Sub AllCriterionLooksInTheChosenFields()
        GlobalResource.isAllFilters_Tag = True
        GlobalResource.isAllFilters_Tag_Mark = "M"
        GlobalResource.isAllFilters_FileName = False
        Dim fi = Picture()
        Assert.True(CoreModules.isMatching(fi, Criteria("all", "umm", Nothing)))
        Assert.False(CoreModules.isMatching(fi, Criteria("all", "Holiday", Nothing)))
    End Sub

    <Fact>
    Public Sub FilterCatalogIsReadBack()
        Dim folder = NewFolder()
        ' The layout FilterForm.WriteFilterCatalog writes: root/list1/criteria, empty list2 and list3.
        File.WriteAllText(Path.Combine(folder, "lastfilter.xif"),
            "<?xml version=""1.0""?><root><list1>" &
            "<criteria TypeName=""width"" Value=""640"" Mark="">"" />" &
            "<criteria TypeName=""tag"" Value=""sea"" Mark=""="" /></list1><list2 /><list3 /></root>")
        ' Only list1's criteria are returned: two entries, the first typed Width from its TypeName
        ' and keeping its ">" mark; 640 and "sea" both hold for the 800-wide picture.
        Dim list = CoreModules.GetFilterCatalog(folder, "lastfilter.xif")
        Assert.Equal(2, list.Count)
        Assert.Equal(dsMACriteriaType.Width, list(0).Type)
        Assert.Equal(">", list(0).Mark)
        Assert.True(list.All(Function(cr) CoreModules.isMatching(Picture(), cr)))
        ' A catalog file that does not exist reads back as an empty list, not as an error.
        Assert.Empty(CoreModules.GetFilterCatalog(folder, "projectfilter.xif"))
    End Sub

    ' A user sort file that SortManagerForm saved with every criterion removed reads back with
    ' none, in either direction.
    <Fact>
    Public Sub EmptyUserSortReadsBackInEitherDirection()
        Dim folder = NewFolder()
        File.WriteAllText(Path.Combine(folder, "usersort.xaf"), "<root />")
        ' Both directions are read, and each gives Nothing for SortParam from a root with no
        ' criteria.
        For Each ascending In {True, False}
            Assert.Null(SortModules.GetUserSortInfo(folder, "usersort.xaf", ascending).SortParam)
        Next
    End Sub

    <Fact>
    Public Sub TagIsAddedToAndRemovedFromItsIndex()
        Dim index = NewFolder()
        Dim tags As New List(Of TagInfo) From {Tag("{無し}"), Tag("sea", "2024.01.01.00.00.00.0001", 1)}
        Dim indexFile = Path.Combine(index, "tag", "2024.01.01.00.00.00.0001.xif")
        ' Adding the same album and file twice leaves a single file entry in the tag's index, the
        ' file named by the tag's id.
        CoreModules.TagIndexCatalogAdd(index, tags, "sea", "album01", "a.jpg")
        CoreModules.TagIndexCatalogAdd(index, tags, "sea", "album01", "a.jpg")
        Dim entry = Assert.Single(Root(indexFile).GetElementsByTagName("file").Cast(Of Xml.XmlElement))
        Assert.Equal("album01", entry.GetAttribute("AlbumID"))
        Assert.Equal("a.jpg", entry.GetAttribute("FileName"))

        ' With a table of documents the change waits there, keyed by the file's path, for the caller to save.
        Dim docs As New Hashtable
        Dim fi As New csFileInfo With {.AlbumId = "album01", .FileName = "a.jpg"}
        ' With a documents table passed in, the removal changes only the loaded document; the file
        ' on disk still holds its entry until the test saves that document.
        CoreModules.TagIndexCatalogDel(index, tags, "sea", fi, docs)
        Assert.Equal(1, Root(indexFile).GetElementsByTagName("file").Count)
        ' The table's key is the index folder joined with "/tag/" and the id's file name, with
        ' forward slashes whatever the platform's separator.
        CType(docs(index & "/tag/2024.01.01.00.00.00.0001.xif"), Xml.XmlDocument).Save(indexFile)
        Assert.Equal(0, Root(indexFile).GetElementsByTagName("file").Count)

        ' The "{無し}" tag has no id, and adding to it leaves the tag folder holding only the "sea"
        ' index file.
        CoreModules.TagIndexCatalogAdd(index, tags, "{無し}", "album01", "b.jpg")
        Assert.Single(Directory.GetFiles(Path.Combine(index, "tag")))
    End Sub

    <Fact>
    Public Sub CreateNullCatalogKeepsAnExistingFile()
        Dim folder = NewFolder()
        Dim catalog = Path.Combine(folder, "data", "album.xif")
        ' The missing "data" folder is created along with a catalog whose top element is root; the
        ' second call leaves the written album in place.
        CoreModules.CreateNullCatalog(catalog)
        Assert.NotNull(Root(catalog))
        File.WriteAllText(catalog, "<root><album AlbumName=""Trip"" /></root>")
        CoreModules.CreateNullCatalog(catalog)
        Assert.Equal(1, Root(catalog).GetElementsByTagName("album").Count)
    End Sub

    <Fact>
    Public Sub TagKeymapLoadsKeysAsTheMainWindowLooksThemUp()
        Dim folder = NewFolder()
        Dim file = Path.Combine(folder, "tagkeymap.xaf")
        CoreModules.CreateNullCatalog(file)
        Dim doc As New Xml.XmlDocument
        doc.Load(file)
        ' Ctrl+Shift+A becomes "Ctrl + Shift + A" and splits into four names, the unused fourth
        ' one empty.
        Dim names = CoreModules.ConvKeysStringToKeysStringDim(CoreModules.ConvKeysToString(Keys.Control Or Keys.Shift Or Keys.A))
        Assert.Equal({"Ctrl", "Shift", "A", ""}, names)
        ModulesXAF.AddKeymapNode(doc, "sea", "user", names(0), names(1), names(2), names(3))
        ModulesXAF.AddKeymapNode(doc, "sky", "user", "1", "", "", "")
        doc.Save(file)
        ' A key named "1" answers for both the top-row 1 (Keys.D1) and the keypad 1
        ' (Keys.NumPad1).
        CoreModules.TagKeyMapLoad(file)
        ' XB.KeyDown.vb adds the modifier flags to the key code and looks the Integer sum up.
        Assert.Equal("sea", GlobalResource.TagKeymapHashList(CInt(Keys.Control Or Keys.Shift Or Keys.A)))
        Assert.Equal("sky", GlobalResource.TagKeymapHashList(CInt(Keys.D1)))
        Assert.Equal("sky", GlobalResource.TagKeymapHashList(CInt(Keys.NumPad1)))
        Assert.Equal("Ctrl + Shift + A", CoreModules.ConvKeysToString(GlobalResource.TagKeymapTypeList(0).Keys1))
    End Sub

    ''' <summary>
    ''' Every item starts as a "file"; each cell takes 100 plus 5 of padding on each side, 110 in
    ''' all, inside a 500 by 300 panel with 10 of padding on each edge.
    ''' </summary>
    Private Shared Function Board(course As pvViewCource, direction As pvViewScrollDirection, count As Integer) As clsViewBoardControl
        Dim items As New List(Of BitmapInfo)
        For i = 1 To count
            items.Add(New BitmapInfo With {.Type = "file"})
        Next
        Return New clsViewBoardControl With {
            .pnlViewBoard = New Panel With {.Width = 500, .Height = 300}, .vsbFLP = New VScrollBar, .hsbFLP = New HScrollBar,
            .CurrentBmp = items, .PCLSize = 100, .PCLPadding = 5,
            .ViewBoardPaddingLeft = 10, .ViewBoardPaddingRight = 10, .ViewBoardPaddingTop = 10, .ViewBoardPaddingBottom = 10,
            .ViewBoardPaintCourseOption = course, .ViewScrollDirection = direction}
    End Function

    <Fact>
    Public Sub BoardLaysOutVerticalRows()
        ' 480 px between the paddings hold 4 cells of 110; 10 pictures make 3 rows.
        Dim pi = Board(pvViewCource.LeftToRight, pvViewScrollDirection.Vertical, 10).GetPaintFullArea(10)
        Assert.Equal(4, pi.PageColumnCount)
        Assert.Equal(4, pi.FullColumnCount)
        Assert.Equal(3, pi.FullRowCount)
        ' 300 - 20 = 280 px hold 2 whole rows of 110 (2.5 rounds down).
        Assert.Equal(2, pi.PageRowCount)
        Assert.Equal(10 + 3 * 110 + 10, pi.FullArea.Height)
        Dim breaker = Board(pvViewCource.RightToLeft, pvViewScrollDirection.Vertical, 5)
        breaker.CurrentBmp(2).Type = "breaker"
        ' Five items in 4 columns would fill 2 rows, but with item 2 a breaker they take 3.
        Assert.Equal(3, breaker.GetPaintFullArea(5).FullRowCount)
    End Sub

    <Fact>
    Public Sub BoardLaysOutOneHorizontalRow()
        Dim pi = Board(pvViewCource.LeftToRight, pvViewScrollDirection.Horizontal, 10).GetPaintFullArea(10)
        Assert.Equal(1, pi.FullRowCount)
        Assert.Equal(10, pi.FullColumnCount)
        Assert.Equal(4, pi.PageColumnCount)
        ' 10 columns of 110 plus both paddings make 1120; the height is one row, 130.
        Assert.Equal(10 + 10 * 110 + 10, pi.FullArea.Width)
        Assert.Equal(10 + 110 + 10, pi.FullArea.Height)
        ' A breaker takes no width: scrolled 400 px, the first picture reaching it is the fourth,
        ' item 4 once item 2 is a breaker.
        Dim breaker = Board(pvViewCource.LeftToRight, pvViewScrollDirection.Horizontal, 10)
        breaker.CurrentBmp(2).Type = "breaker"
        Assert.Equal(10 + 9 * 110 + 10, breaker.GetPaintFullArea(10).FullArea.Width)
        ' Maximum is raised first because a scroll bar's Value must lie between its Minimum and
        ' Maximum, 100 by default, and 400 would be refused.
        breaker.hsbFLP.Maximum = 1000
        breaker.hsbFLP.Value = 400
        Assert.Equal(4, breaker.GetPaintStartIndex(10))
    End Sub

    <Fact>
    Public Sub BoardPaintsPicturesNotYetLoadedEachInItsCell()
        ' Before their images load, pictures are drawn as placeholders; right to left the first
        ' takes the rightmost of the 4 cells and each next one the cell to its left.
        Dim vc = Board(pvViewCource.RightToLeft, pvViewScrollDirection.Vertical, 3)
        vc.CurrentBmp.ForEach(Sub(bi) bi.FileInfo = New csFileInfo)
        vc.isThumbBitmapMemory = xbThumbnailBitmapMemory.yes
        Using bmp As New Bitmap(500, 300), g = Graphics.FromImage(bmp)
            vc.e = New PaintEventArgs(g, New Rectangle(0, 0, 500, 300))
            ' Right to left, the first cell's X is 10 + 3 * 110 = 340, then 230 and 120;
            ' hasBmpRect maps each drawn rectangle to its item's index, by which the X values are
            ' ordered.
            Assert.True(vc.Paint())
        End Using
        Dim cellX = vc.hasBmpRect.Keys.Cast(Of Rectangle).OrderBy(Function(r) CInt(vc.hasBmpRect(r))).Select(Function(r) r.X)
        Assert.Equal({340, 230, 120}, cellX)

        ' A picture that can't be drawn (its image already disposed) fails the paint and its one
        ' retry.
        Dim bad As New Bitmap(8, 8)
        ' Drawing a disposed bitmap throws, so item 1 can no longer be painted.
        bad.Dispose()
        vc.CurrentBmp(1).SourceBmp = bad
        Using bmp As New Bitmap(500, 300), g = Graphics.FromImage(bmp)
            vc.e = New PaintEventArgs(g, New Rectangle(0, 0, 500, 300))
            Assert.False(vc.Paint())
        End Using
    End Sub

End Class
