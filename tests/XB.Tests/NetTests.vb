Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports csCore
Imports quasaTro

' 003_quasaTro against the board stand-in (stubs/BoardServer), serving three tagged pictures.
Public Class NetTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp root, named with a fresh GUID in "N" form (no dashes),
    ''' so separate runs never share pictures or board lists; Dispose deletes the whole tree.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "xbnet" & Guid.NewGuid().ToString("N"))
    Private ReadOnly NetFolder As String = Path.Combine(Root, "net")
    Private ReadOnly Server As BoardServer.BoardServer
    Private ReadOnly Site As String
    ''' <summary>
    ''' Collects the text of each message box the Answering timer closes, so a test can count what
    ''' the view reported.
    ''' </summary>
    Private ReadOnly Boxes As New List(Of String)

    ' The main window as NetDanbooruView sees it: the downloaded files go to ImportFilesMethod.
    Private Class HostForm
        Inherits csCore.Forms.csXBForm
        ''' <summary>
        ''' Stays Nothing until ImportFilesMethod runs; the first test resets Imported to Nothing to
        ''' prove that a second save never reaches the import.
        ''' </summary>
        Public AlbumName As String
        Public Imported As List(Of TagSetFileInfo)
        ''' <summary>
        ''' Records the album name and files instead of importing them; DeleteOriginal is ignored.
        ''' </summary>
        Public Overloads Overrides Sub ImportFilesMethod(ByVal AlbumName As String, ByVal Files As List(Of TagSetFileInfo), ByVal DeleteOriginal As Boolean)
            Me.AlbumName = AlbumName
            Imported = Files
        End Sub
    End Class

    Public Sub New()
        Dim pictures As String = Path.Combine(Root, "pictures")
        Directory.CreateDirectory(pictures)
        Directory.CreateDirectory(NetFolder)
        ' Each picture gets a tag file beside it; b.png's tags are split by a line feed rather
        ' than a space, and the first test expects both to give separate tags.
        MakePicture(pictures, "a.jpg", Imaging.ImageFormat.Jpeg, "cat red_eyes")
        MakePicture(pictures, "b.png", Imaging.ImageFormat.Png, "cat" & vbLf & "blue_sky")
        MakePicture(pictures, "c.jpg", Imaging.ImageFormat.Jpeg, "dog")
        ' Binding to port 0 lets the system choose a free loopback port; the probe is stopped at
        ' once so the server can bind that same port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Server = New BoardServer.BoardServer(pictures, port)
        Server.Start()
        ' Site has no trailing slash; the NETLib tests add one.
        Site = "http://127.0.0.1:" & port
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is stopped first, and a failed delete of the temp tree is swallowed so
        ' cleanup never fails a test.
        Server.Stop()
        Try
            Directory.Delete(Root, True)
        Catch
        End Try
    End Sub

    Private Shared Sub MakePicture(ByVal folder As String, ByVal name As String, ByVal format As Imaging.ImageFormat, ByVal tags As String)
        ' A blank 64x48 bitmap saved in the named format, so each file's content matches its
        ' extension, which the saved-file check relies on.
        Using bmp As New Bitmap(64, 48)
            bmp.Save(Path.Combine(folder, name), format)
        End Using
        ' The tag file is the picture name plus ".txt", e.g. "a.jpg.txt".
        File.WriteAllText(Path.Combine(folder, name & ".txt"), tags)
    End Sub

    ' As XB.DisplayMode.vb sets up the board view: the board list comes from net/netlists.xaf.
    Private Function OpenBoard(ByVal host As HostForm, Optional ByVal id As String = "danbooru") As NetDanbooruView
        ' A one-entry board list whose ID and Name are both id and whose Url is the local Site;
        ' TagListURL, OrderParam and SizeParam are empty.
        File.WriteAllText(Path.Combine(NetFolder, "netlists.xaf"), "<?xml version=""1.0"" encoding=""utf-8""?><root>" &
            "<setting ID=""" & id & """ Name=""" & id & """ Url=""" & Site & """ isTagList=""true"" TagListURL="""" isOrder=""true"" OrderParam="""" isSizeParam=""true"" SizeParam="""" /></root>")
        ' This load must come before NetID is read from GlobalResource.NetLists(0) below.
        ProjectEdit.LoadNetListInfo(NetFolder)
        Dim view As New NetDanbooruView
        host.Size = New Size(1100, 700)
        host.Controls.Add(view)
        host.Show()
        view.NetID = GlobalResource.NetLists(0).ID
        view.NetFolderPath = NetFolder
        view.ListSet()
        view.InitForm()
        Return view
    End Function

    ''' <summary>
    ''' Reads the private CurrentBmp list of the shown page's posts; if the field is renamed,
    ''' GetField returns Nothing and the call throws.
    ''' </summary>
    Private Shared Function Shown(ByVal view As NetDanbooruView) As List(Of BitmapInfo)
        Return DirectCast(GetType(NetDanbooruView).GetField("CurrentBmp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(view), List(Of BitmapInfo))
    End Function

    ''' <summary>
    ''' The asserts that follow each call expect the search to have finished by the time
    ''' PerformClick returns.
    ''' </summary>
    Private Shared Sub Search(ByVal view As NetDanbooruView, ByVal word As String)
        view.cobSEARCH_WORD.Text = word
        view.cmdSEARCH.PerformClick()
    End Sub

    ' Answers the album dialog (name given, tag options as they open) and closes any message box,
    ' noting its text, so that a modal window never stalls the test.
    Private Function Answering() As Timer
        ' A WinForms timer ticks on the UI thread whenever a message loop runs, including the loop
        ' of a modal dialog, which is how it reaches windows opened by cmdSAVE.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The open forms are copied to a list first because closing a form
                               ' changes Application.OpenForms while it is enumerated.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If TypeOf f Is NetDanbooruCreateAlbum Then
                                       DirectCast(f, NetDanbooruCreateAlbum).txtAlbumName.Text = "board album"
                                       DirectCast(f, NetDanbooruCreateAlbum).cmdCREATE.PerformClick()
                                   ElseIf f.GetType().Name.Contains("MessageBox") Then
                                       ' The caption plus the text of every child control, so the
                                       ' message is kept even where the form's own text is only a
                                       ' title.
                                       Boxes.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub BoardSearchFindsTheTaggedPicturesAndSavesThemWithTheirTags()
        Using host As New HostForm, t As Timer = Answering()
            Dim view As NetDanbooruView = OpenBoard(host)
            ' "cat" matches a.jpg and b.png but not c.jpg, so two posts, and their tags together
            ' sorted give blue_sky, cat, red_eyes.
            Search(view, "cat")
            Assert.Equal(2, Shown(view).Count)
            Assert.Equal({"blue_sky", "cat", "red_eyes"}, view.lsvTAGS.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(s) s).ToArray())

            ' With this save option the downloads reach ImportFilesMethod under the name the timer
            ' types into NetDanbooruCreateAlbum.
            view.rdoSAVEOPT_2.Checked = True
            view.cmdSAVE.PerformClick()

            Assert.Empty(Boxes)
            Assert.Equal("board album", host.AlbumName)
            ' Each imported file becomes its size, extension and sorted joined tags, ordered by
            ' tags: "blue_sky cat" (b.png) comes before "cat red_eyes" (a.jpg), hence the .png,
            ' .jpg order below.
            Dim saved = host.Imported.Select(Function(f) New With {.Bytes = File.ReadAllBytes(f.FilePath).Length, .Ext = Path.GetExtension(f.FilePath),
                                                                 .Tags = String.Join(" ", f.Tag.Select(Function(g) g.TagName).OrderBy(Function(s) s))}).OrderBy(Function(x) x.Tags).ToList()
            Assert.Equal({"blue_sky cat", "cat red_eyes"}, saved.Select(Function(x) x.Tags).ToArray())
            Assert.Equal({".png", ".jpg"}, saved.Select(Function(x) x.Ext).ToArray())
            Assert.All(saved, Sub(x) Assert.True(x.Bytes > 0))

            ' A later search shows the downloaded posts as done, and saving skips them.
            Search(view, "cat")
            Assert.All(Shown(view), Sub(b) Assert.Equal(StatusFlgInfo.Complete, b.StatusFlg))
            host.Imported = Nothing
            view.cmdSAVE.PerformClick()
            ' Imported is still Nothing, so nothing was imported; the one message box is what the
            ' view shows instead.
            Assert.Null(host.Imported)
            Assert.Single(Boxes)
        End Using
    End Sub

    <Fact>
    Public Sub BoardSearchForATagThatMatchesNothingGivesAnEmptyPage()
        Using host As New HostForm, t As Timer = Answering()
            Dim view As NetDanbooruView = OpenBoard(host)
            ' A tag that matches nothing: no message box, no posts, an empty tag list, and the
            ' view is enabled again.
            Search(view, "no_such_tag")
            Assert.Empty(Boxes)
            Assert.Empty(Shown(view))
            Assert.Equal(0, view.lsvTAGS.Items.Count)
            Assert.True(view.Enabled)
        End Using
    End Sub

    ' A tag holding "&" is found when typed, and again when clicked in the tag list.
    <Fact>
    Public Sub BoardSearchFindsATagWithAnAmpersandTypedOrClicked()
        ' c.jpg's tags are rewritten before the board opens, so the server gives it "dog r&b".
        File.WriteAllText(Path.Combine(Root, "pictures", "c.jpg.txt"), "dog r&b")
        Using host As New HostForm, t As Timer = Answering()
            Dim view As NetDanbooruView = OpenBoard(host)
            Search(view, "r&b")
            Assert.Single(Shown(view))
            ' The item is matched by prefix, not by its whole text.
            Dim tag As ListViewItem = view.lsvTAGS.Items.Cast(Of ListViewItem)().First(Function(i) i.Text.StartsWith("r&"))
            ' The private click handler is invoked with a left click 2 pixels inside the item's
            ' bounds, so the hit test lands on it; the search box must then hold "r&b" unaltered.
            GetType(NetDanbooruView).GetMethod("lsvTAGS_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view,
                {view.lsvTAGS, New MouseEventArgs(MouseButtons.Left, 1, tag.Bounds.X + 2, tag.Bounds.Y + 2, 0)})
            Assert.Single(Shown(view))
            Assert.Equal("r&b", view.cobSEARCH_WORD.Text)
        End Using
    End Sub

    ' anime-pictures: a result page that holds one post shows it.
    <Fact>
    Public Sub AnimePicturesSearchShowsTheOnlyPostOfAPage()
        Using host As New HostForm, t As Timer = Answering()
            ' Only the board ID differs from the other tests; "dog" matches just c.jpg, so the
            ' result page holds a single post.
            Dim view As NetDanbooruView = OpenBoard(host, "anime-pictures")
            Search(view, "dog")
            Assert.Empty(Boxes)
            Assert.Single(Shown(view))
        End Using
    End Sub

    <Fact>
    Public Sub NetLibSavesThePicturesLinkedFromAPage()
        ' The image type list is a shared global, so each NETLib test sets its own; extensions are
        ' separated by semicolons.
        GlobalResource.ManagedImageTypeList = New List(Of ManagedImageTypeInfo) From {New ManagedImageTypeInfo With {.Extension = "jpg;jpeg;png"}}
        Dim saveFolder As String = Path.Combine(NetFolder, "temp")
        Dim web As New NETLib(Site & "/")
        web.NetFolderPath = NetFolder
        ' On failure the message shows the exception NETLib kept in Ex.
        Assert.True(web.GetResponse(), If(web.Ex Is Nothing, "", web.Ex.Message))
        Assert.Equal("pictures", web.HTMLInfo(web.Index).Title)
        ' A link list's -enc names the charset in any case.
        web.Encoding = "UTF-8"
        ' The same page fetched with an explicit encoding must give the same title.
        Assert.True(web.GetResponse())
        Assert.Equal("pictures", web.HTMLInfo(web.Index).Title)
        ' The fetched page is kept in the temp folder as temp.html, which the final file check
        ' leaves out.
        Assert.True(web.AnalyzeTemp())
        For i As Integer = 0 To web.ImageCount - 1
            Assert.True(web.SaveImage(i, saveFolder))
        Next
        ' Exactly the three server pictures are saved, under their own names.
        Assert.Equal({"a.jpg", "b.png", "c.jpg"}, Directory.GetFiles(saveFolder).Select(Function(f) Path.GetFileName(f)).Where(Function(f) f <> "temp.html").OrderBy(Function(f) f).ToArray())
    End Sub

    <Fact>
    Public Sub NetLibNameFilterKeepsOnlyWhatItAllowsAndDropsWhatItDeletes()
        GlobalResource.ManagedImageTypeList = New List(Of ManagedImageTypeInfo) From {New ManagedImageTypeInfo With {.Extension = "jpg;png"}}
        Dim web As New NETLib(Site & "/")
        web.NetFolderPath = NetFolder
        Assert.True(web.GetResponse())
        web.isNameFilter = True
        ' The Add entry keeps only links matching "/data/" and the Delete entry drops b.png,
        ' leaving two of the three.
        web.NameFilter = New List(Of HTTPImportFilterInfo) From {
            New HTTPImportFilterInfo With {.FilterType = HTTPImportFilterTypeInfo.Add, .FilterValue = "/data/"},
            New HTTPImportFilterInfo With {.FilterType = HTTPImportFilterTypeInfo.Delete, .FilterValue = "b.png"}}
        Assert.True(web.AnalyzeTemp())
        Assert.Equal(2, web.ImageCount)
        ' With an Add value no link matches, analysis still succeeds but finds no image.
        web.NameFilter(0) = New HTTPImportFilterInfo With {.FilterType = HTTPImportFilterTypeInfo.Add, .FilterValue = "/nowhere/"}
        Assert.True(web.AnalyzeTemp())
        Assert.False(web.ImageExists)
    End Sub
End Class
