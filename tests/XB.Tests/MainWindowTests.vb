Imports System.Reflection
Imports csCore

' The main window XB as a new user meets it: the start, a project made in a new folder, a folder
' of three pictures imported as an album, the album and a picture opened, the project closed and
' opened again. Every step goes through the menu items and methods the window itself uses.
Public Class MainWindowTests

    Private Shared Function NewFolder() As String
        Dim p = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(p)
        Return p
    End Function

    Private Shared Function Field(Of T)(xb As Global.XB.XB, name As String) As T
        Return CType(GetType(Global.XB.XB).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(xb), T)
    End Function

    Private Shared Function CallPrivate(xb As Global.XB.XB, name As String, ParamArray args() As Object) As Object
        Return GetType(Global.XB.XB).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing,
                                         args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(xb, args)
    End Function

    ' Runs an action that opens modal windows: a dialog of the type answer takes is handed to it,
    ' any other one (reports) is closed, and message boxes are closed or, with confirm, answered
    ' OK. Returns the texts of the message boxes.
    Private Shared Function Answering(Of TDialog As Form)(action As Action, answer As Action(Of TDialog), Optional confirm As Boolean = False) As List(Of String)
        Dim messages As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           messages.Add(String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                           If confirm Then f.DialogResult = DialogResult.OK Else f.Close()
                                       ElseIf TypeOf f Is TDialog AndAlso seen.Add(f) Then
                                           Dim dialog = DirectCast(f, TDialog)
                                           f.BeginInvoke(Sub() answer(dialog))
                                       ElseIf f.Modal AndAlso Not TypeOf f Is TDialog Then
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return messages
    End Function

    ' The program reads SystemSetting.cfg, system/ and themes/ from its own folder. The licence
    ' dialog that the start shows is answered as a user would: 評価モードで実行.
    Private Shared Function StartXB() As Global.XB.XB
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim xb As New Global.XB.XB()
        Answering(Sub() xb.Show(), Sub(l As csCore.Forms.LicenseInputForm) l.cmdRUN_EVALUATION_MODE.PerformClick())
        Return xb
    End Function

    ' For a job behind the licence gate: the state a valid License.xlf gives.
    Private Shared Sub Licensed(xb As Global.XB.XB)
        GetType(Global.XB.XB).GetField("LicenseMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, xbLicenseMode.Full)
    End Sub

    Private Shared Function CreateProjectByMenu(xb As Global.XB.XB, folder As String, name As String) As String
        Answering(Sub() xb.mnuCRTPROJECT.PerformClick(),
                  Sub(c As csCore.Forms.CreateProject)
                      c.rdoCRT_FOLDER_OPT_2.Checked = True
                      c.txtCRT_FOLDER.Text = folder
                      c.txtProjectName.Text = name
                      c.cmdCREATE.PerformClick()
                  End Sub)
        Return Path.Combine(folder, name, "ProjectSetting.xpf")
    End Function

    Private Shared Function ThreePictures() As String
        Dim pics = NewFolder()
        For Each c In {Color.Red, Color.Green, Color.Blue}
            Using b As New Bitmap(64, 48)
                Using g = Graphics.FromImage(b)
                    g.Clear(c)
                End Using
                b.Save(Path.Combine(pics, c.Name & ".jpg"), Imaging.ImageFormat.Jpeg)
            End Using
        Next
        Return pics
    End Function

    Private Shared Function ImportByMenu(xb As Global.XB.XB, folder As String) As List(Of String)
        Return Answering(Sub() xb.mnuTOOL_IMPORT.PerformClick(),
                  Sub(i As Global.XB.ImportForm)
                      i.txtPATH.Text = folder
                      i.cmdEXEC.PerformClick()
                  End Sub)
    End Function

    <Fact>
    Public Sub StartsWithNoProjectOpen()
        Using xb = StartXB()
            Assert.True(xb.Visible)
            Assert.Contains("【評価モード】", xb.Text)
            Assert.False(xb.mnuCLOSEPROJECT.Enabled)
            Assert.Equal(New Size(150, 60), xb.Size)
            Assert.NotNull(Field(Of Hashtable)(xb, "hasDispState"))
        End Using
    End Sub

    ' 閉じる in the licence dialog ends the program, and nothing is saved on the way out.
    <Fact>
    Public Sub ClosingTheLicenceDialogEndsTheProgram()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim count = ReadConfig("SystemSetting.cfg", "Execute Count")
        Using xb As New Global.XB.XB()
            Dim messages = Answering(Sub() xb.Show(), Sub(l As csCore.Forms.LicenseInputForm) l.cmdCLOSE.PerformClick())
            Assert.Empty(messages)
            Assert.False(xb.Visible)
        End Using
        Assert.Equal(count, ReadConfig("SystemSetting.cfg", "Execute Count"))
    End Sub

    ' Evaluation mode refuses an archive import with its message and imports nothing.
    <Fact>
    Public Sub EvaluationModeRefusesArchiveImport()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            Dim pics = ThreePictures()
            Run("7z", "a -bd album.7z Red.jpg", pics)
            Assert.Single(ImportByMenu(xb, Path.Combine(pics, "album.7z")))
            Assert.Empty(Field(Of List(Of AlbumInfo))(xb, "AlbumList"))
        End Using
    End Sub

    <Fact>
    Public Sub CreatesProjectInNewFolderAndImportsFolderAsAlbum()
        Dim folder = NewFolder()
        Using xb = StartXB()
            Dim xpf = CreateProjectByMenu(xb, folder, "Family")
            Assert.True(File.Exists(xpf))
            Assert.True(xb.Visible)
            Assert.True(xb.mnuCLOSEPROJECT.Enabled)

            ImportByMenu(xb, ThreePictures())
            Dim albums = Field(Of List(Of AlbumInfo))(xb, "AlbumList")
            Assert.Single(albums)
            Assert.Equal(AlbumTypeInfo.Album, albums(0).Type)
            Dim id = albums(0).DirectoryName
            Dim project = Path.GetDirectoryName(xpf)
            Assert.Equal(3, Directory.GetFiles(Path.Combine(project, "library", id), "*.jpg").Length)
            Assert.Equal(3, Directory.GetFiles(Path.Combine(project, "thumb", id), "*.jpg").Length)
            Dim board = LoadedBoard(xb)
            Assert.Equal(xbFindType.Album, Field(Of xbFindType)(xb, "DisplayType"))
            Assert.Single(board)
            Assert.NotNull(board(0).SourceBmp)
        End Using
    End Sub

    ' A folder whose subfolder holds another folder is refused as a whole: nothing is imported.
    <Fact>
    Public Sub RefusesFolderNestedThreeDeep()
        Using xb = StartXB()
            Dim xpf = CreateProjectByMenu(xb, NewFolder(), "Family")
            Dim pics = ThreePictures()
            Directory.CreateDirectory(Path.Combine(pics, "a", "b"))
            Assert.Single(ImportByMenu(xb, pics))
            Assert.Empty(Field(Of List(Of AlbumInfo))(xb, "AlbumList"))
            Assert.Empty(Directory.GetDirectories(Path.Combine(Path.GetDirectoryName(xpf), "library")))
        End Using
    End Sub

    ' An lzh or 7z archive is taken by its row of the shipped system/archiver.xaf (LoadType dll)
    ' and imported through its archiver DLL as one album named after the archive.
    <Theory>
    <InlineData("jlha", "aq album.lzh Red.jpg Green.jpg Blue.jpg", "album.lzh")>
    <InlineData("7z", "a -bd album.7z Red.jpg Green.jpg Blue.jpg", "album.7z")>
    Public Sub ImportsArchiveAsAlbumThroughItsArchiverDll(tool As String, args As String, archive As String)
        Using xb = StartXB()
            Licensed(xb)
            Dim project = Path.GetDirectoryName(CreateProjectByMenu(xb, NewFolder(), "Family"))
            Dim pics = ThreePictures()
            Run(tool, args, pics)
            Assert.Empty(ImportByMenu(xb, Path.Combine(pics, archive)))
            Dim album = Assert.Single(Field(Of List(Of AlbumInfo))(xb, "AlbumList"))
            Assert.Equal("album", album.AlbumName)
            Assert.Equal(3, Directory.GetFiles(Path.Combine(project, "library", album.DirectoryName), "*.jpg").Length)
        End Using
    End Sub

    ' With Thumbnail Bitmap Memory "no_all" the board loads its thumbnails when it paints, on
    ' loader threads, and timRefresh2 paints it again until they are in (XB.BoardEvents.vb).
    Private Shared Function LoadedBoard(xb As Global.XB.XB) As List(Of BitmapInfo)
        Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")
        Dim deadline = Date.Now.AddSeconds(10)
        Do While board.Any(Function(b) b.SourceBmp Is Nothing) AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return board
    End Function

    Private Shared Sub PressKey(xb As Global.XB.XB, target As Integer, key As Keys)
        xb.TargetIndex = target
        xb.Form_KeyDown(xb, New KeyEventArgs(key))
    End Sub

    ' Return on the album tile opens the album, Return on a picture opens it in the viewer;
    ' Escape closes the viewer and the Back button returns to the album list.
    <Fact>
    Public Sub OpensAlbumAndPictureInViewerAndGoesBack()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            PressKey(xb, 0, Keys.Return)
            Assert.Equal(xbFindType.AlbumFile, Field(Of xbFindType)(xb, "DisplayType"))
            Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")
            Assert.Equal({"Blue.jpg", "Green.jpg", "Red.jpg"}, board.Select(Function(b) b.FileName).OrderBy(Function(n) n))
            Assert.Equal(3, Field(Of Integer)(xb, "DisplayItemCount"))
            PressKey(xb, 1, Keys.Return)
            Assert.True(xb.PictureView.Visible)
            Assert.Equal(board(1).FileName, Path.GetFileName(xb.PictureView.ContainerDim(xb.PictureView.Index)))

            PressKey(xb, 1, Keys.Escape)
            Assert.False(xb.PictureView.Visible)
            xb.tsbLOCATIONMOVE_PARENT.PerformClick()
            Assert.Equal(xbFindType.Album, Field(Of xbFindType)(xb, "DisplayType"))
            Assert.Single(Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp"))
        End Using
    End Sub

    ' With the album heading on, an album's pictures come after a heading with the album's name,
    ' and the heading is not counted as a shown picture.
    <Fact>
    Public Sub AlbumHeadingPrecedesTheAlbumsPictures()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            Dim album = Field(Of List(Of AlbumInfo))(xb, "AlbumList").Single()
            GetType(Global.XB.XB).GetField("AlbumViewBreaker", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, True)
            xb.DispAlbumFile(album.DirectoryName, False)
            Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")
            Assert.Equal({"breaker", "file", "file", "file"}, board.Select(Function(b) b.Type))
            Assert.Equal(album.AlbumName, board(0).Text)
            Dim files = CallPrivate(xb, "GetSearchFileInfo", xbFindType.AlbumFile, New dsMACriteria() {New dsMACriteria With {.TypeName = "albumid", .Value = album.DirectoryName, .Mark = "="}}, True)
            Assert.Equal(3, CInt(CallPrivate(xb, "DispFindFile", xbFindType.AlbumFile, files, New UserOptionInfo, False)))
        End Using
    End Sub

    ' An album shown with Thumbnail Bitmap Memory yes, whose first picture has lost its cached
    ' thumbnail: each other row of the detail list shows its own thumbnail, and a background load
    ' of the album comes to its end (the completion timer stops). A picture whose name has no
    ' extension is listed with its whole name as the extension.
    <Fact>
    Public Sub DetailListOfAnAlbumWithAMissingThumbnail()
        Using xb = StartXB()
            Dim project = Path.GetDirectoryName(CreateProjectByMenu(xb, NewFolder(), "Family"))
            ImportByMenu(xb, ThreePictures())
            GetType(Global.XB.XB).GetField("isThumbnailBitmapMemory", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, xbThumbnailBitmapMemory.yes)
            Dim id = Field(Of List(Of AlbumInfo))(xb, "AlbumList").Single().DirectoryName
            xb.DispAlbumFile(id, False)
            File.Delete(Path.Combine(project, "thumb", id, Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")(0).FileName))
            xb.DispAlbumFile(id, False)
            Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")
            Assert.Null(board(0).SourceBmp)
            Dim ownThumbnails = Sub()
                                    For Each b In Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp").Skip(1)
                                        Dim c = CType(xb.lsvMAIN.LargeImageList.Images(b.lsvItem.ImageIndex), Bitmap).GetPixel(10, 10)
                                        Dim channels = {c.R, c.G, c.B}
                                        Assert.Equal(Path.GetFileNameWithoutExtension(b.FileName), {"Red", "Green", "Blue"}(Array.IndexOf(channels, channels.Max())))
                                    Next
                                End Sub
            ownThumbnails()

            ' The tile view (off in a loaded project) gets its image list when the background load ends.
            GetType(Global.XB.XB).GetField("UseViewMode_Win_Tile", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, True)
            xb.DispAlbumFile(id, True)
            Dim deadline = Date.Now.AddSeconds(10)
            Do While xb.timSAVE_STATE.Enabled AndAlso Date.Now < deadline
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.False(xb.timSAVE_STATE.Enabled)
            ownThumbnails()

            Dim name = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")(1).FileName, bare = Path.GetFileNameWithoutExtension(name)
            For Each folder In {"library", "thumb"}
                File.Move(Path.Combine(project, folder, id, name), Path.Combine(project, folder, id, bare))
            Next
            Dim catalog = Path.Combine(project, "library", id, "catalog.xif")
            File.WriteAllText(catalog, File.ReadAllText(catalog).Replace("""" & name & """", """" & bare & """"))
            xb.DispAlbumFile(id, False)
            Dim ext = GlobalResource.FileListViewItemTypeList.FindIndex(Function(t) t.TypeName = "Extension")
            Assert.Equal({".jpg", ".jpg", bare}, xb.lsvMAIN.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(ext).Text).OrderBy(Function(t) t))
        End Using
    End Sub

    ' The album and the layout chosen for the file information pane (under the tool bar) are
    ' saved when the project closes and are there again when it is opened.
    <Fact>
    Public Sub ClosedProjectOpensAgainWithItsAlbumAndLayout()
        Using xb = StartXB()
            Dim xpf = CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            xb.tsbDETAILDISP_2.PerformClick()
            xb.mnuCLOSEPROJECT.PerformClick()
            Assert.False(xb.mnuCLOSEPROJECT.Enabled)
            Assert.Null(Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp").FirstOrDefault())

            ' What the Open menu does with the file its dialog returns.
            GetType(Global.XB.XB).GetField("CurrentProjectPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, xpf)
            Answering(Sub() CallPrivate(xb, "LoadProject", xpf), Sub(f As Global.XB.UpgradeReportForm) f.Close())
            Dim albums = Field(Of List(Of AlbumInfo))(xb, "AlbumList")
            Assert.Single(albums)
            Assert.Equal(3, albums(0).Count)
            Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")
            Assert.Equal(albums(0).DirectoryName, board.Single().FileInfo.AlbumId)
            Assert.Equal(xbFileInfoViewVisibleType.Show_2, Field(Of xbFileInfoViewVisibleType)(xb, "FileInfoViewVisibleType"))
        End Using
    End Sub

    ' A project whose settings lack the thumbnail size opens, and pictures imported into it get
    ' their thumbnails.
    <Fact>
    Public Sub ProjectWithoutThumbnailSizeOpensAndImports()
        Using xb = StartXB()
            Dim xpf = CreateProjectByMenu(xb, NewFolder(), "Family")
            xb.mnuCLOSEPROJECT.PerformClick()
            WriteConfig(xpf, "Thumbnail Size", "")
            GetType(Global.XB.XB).GetField("CurrentProjectPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, xpf)
            Answering(Sub() CallPrivate(xb, "LoadProject", xpf), Sub(f As Global.XB.UpgradeReportForm) f.Close())
            ImportByMenu(xb, ThreePictures())
            Dim id = Field(Of List(Of AlbumInfo))(xb, "AlbumList").Single().DirectoryName
            Assert.Equal(3, Directory.GetFiles(Path.Combine(Path.GetDirectoryName(xpf), "thumb", id), "*.jpg").Length)
        End Using
    End Sub

    ' Two file imports started within one second make two albums, each with its own picture.
    <Fact>
    Public Sub TwoFileImportsInOneSecondMakeTwoAlbums()
        Using xb = StartXB()
            Dim library = Path.Combine(Path.GetDirectoryName(CreateProjectByMenu(xb, NewFolder(), "Family")), "library")
            Dim pics = ThreePictures()
            Do While Date.Now.Millisecond > 100
                Threading.Thread.Sleep(5)
            Loop
            For Each c In {"Red", "Blue"}
                xb.ImportFilesMethod(c, New List(Of String) From {Path.Combine(pics, c & ".jpg")}, False)
            Next
            Dim albums = Field(Of List(Of AlbumInfo))(xb, "AlbumList")
            Assert.Equal(2, albums.Select(Function(a) a.DirectoryName).Distinct().Count())
            Assert.All(albums, Sub(a) Assert.Single(Directory.GetFiles(Path.Combine(library, a.DirectoryName), "*.jpg")))
        End Using
    End Sub

    ' A picture click on the board after モード › ビューワ opened the album (as the viewer's album
    ' list does) and モード › ライブラリ came back selects the picture in the board and the list.
    <Fact>
    Public Sub PictureClickAfterTheViewerOpenedTheAlbumSelectsIt()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            xb.mnuMODE_VIEWER.PerformClick()
            xb.DispAlbumFile(Field(Of List(Of AlbumInfo))(xb, "AlbumList")(0).DirectoryName, False)
            xb.mnuMODE_LIBRARY.PerformClick()
            xb.pnlVIEWBOARD.Refresh()
            Dim rect = Field(Of Hashtable)(xb, "hasBmpRect").Keys.Cast(Of Rectangle).First()
            CallPrivate(xb, "pnlVIEWBOARD_MouseClick", xb.pnlVIEWBOARD, New MouseEventArgs(MouseButtons.Left, 1, rect.X + 2, rect.Y + 2, 0))
            Assert.Equal(1, xb.lsvMAIN.SelectedItems.Count)
        End Using
    End Sub

    ' An album folder that album.xif does not list makes ライブラリの管理 › 情報 warn; its
    ' 認識していないアルバムの読込 lists the folder, the info fetched again is right, and the main
    ' window reloads the project with both albums.
    <Fact>
    Public Sub LibraryInfoRegistersAnUnlistedAlbumFolder()
        Using xb = StartXB()
            Dim library = Path.Combine(Path.GetDirectoryName(CreateProjectByMenu(xb, NewFolder(), "Family")), "library")
            ImportByMenu(xb, ThreePictures())
            Dim album = Directory.GetDirectories(library).Single()
            Directory.CreateDirectory(album & "copy")
            For Each f In Directory.GetFiles(album)
                File.Copy(f, Path.Combine(album & "copy", Path.GetFileName(f)))
            Next
            Dim warned, fixedUp As Boolean
            Answering(Sub() xb.mnuTOOL_LIBRARY_INFO.PerformClick(),
                      Sub(i As Global.XB.LibraryInfo)
                          i.cmdGETINFO.PerformClick()
                          warned = i.cmdALBUMRELOAD.Visible
                          i.cmdALBUMRELOAD.PerformClick()
                          i.cmdGETINFO.PerformClick()
                          fixedUp = Not i.cmdALBUMRELOAD.Visible
                          i.Close()
                      End Sub)
            Assert.True(warned)
            Assert.True(fixedUp)
            Assert.Equal(2, Field(Of List(Of AlbumInfo))(xb, "AlbumList").Count)
        End Using
    End Sub

    ' A picture selected on the board goes into a new queue made from its picture menu.
    <Fact>
    Public Sub AddsSelectedPictureToNewQueue()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            PressKey(xb, 0, Keys.Return)
            CallPrivate(xb, "FileSelect", 1, True)
            Answering(Sub() xb.tsmPICTURE_QUEUE_CREATE.PerformClick(),
                      Sub(q As csCore.Forms.CreateQueue)
                          q.txtQueueName.Text = "Later"
                          q.cmdCREATE.PerformClick()
                      End Sub)
            Assert.Equal(1, Assert.Single(Field(Of List(Of QueueInfo))(xb, "QueueList")).Count)
        End Using
    End Sub

    ' 優先度 › 任意指定 after 上げる: the picture's priority is the entered number, on the board
    ' as in its album's catalog.
    <Fact>
    Public Sub SpecifiedPriorityIsTheEnteredNumber()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            PressKey(xb, 0, Keys.Return)
            CallPrivate(xb, "FileSelect", 1, True)
            For Each args In {New Object() {1, True}, New Object() {5, False}}
                Answering(Sub() CallPrivate(xb, "PrioritySet", args), Sub(f As Global.XB.UpgradeReportForm) f.Close(), confirm:=True)
            Next
            Dim b = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")(1)
            Assert.Equal(5, b.FileInfo.Priority)
            Dim catalog = Xml.Linq.XElement.Load(Path.Combine(b.FolderPath, "catalog.xif"))
            Assert.Equal("5", catalog.Elements("file").First(Function(f) f.@Name = b.FileName).@Priority)
        End Using
    End Sub

    ' A tag clicker's tag given to all pictures, one of which already carries it: that picture
    ' keeps the tag once, and its other tag stays in its catalog.
    <Fact>
    Public Sub TagClickerTagOnAPictureThatHasItIsNotAddedTwice()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            PressKey(xb, 0, Keys.Return)
            CallPrivate(xb, "FileSelect", 1, True)
            xb.SetTagForKeyMap("sea")
            xb.SetTagForKeyMap("sun")
            SelectAll(xb)
            xb.SetTagForKeyMap("sea")
            Dim b = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")(1)
            Assert.Equal({"sea", "sun"}, b.FileInfo.Tag.Select(Function(t) t.TagName))
            Dim catalog = Xml.Linq.XElement.Load(Path.Combine(b.FolderPath, "catalog.xif"))
            Assert.Equal({"sea", "sun"}, catalog.Elements("file").First(Function(f) f.@Name = b.FileName).Elements("tag").Select(Function(t) t.Value))
        End Using
    End Sub

    ' A queue's pictures opened from the queue list, shown all at once (the project option File
    ' Disp Sync 1), are the queue's view alone: ライブラリ › タグ afterwards shows the tag list.
    <Fact>
    Public Sub QueuePicturesLeaveTheTagViewAlone()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            GetType(Global.XB.XB).GetField("LoadAsync", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, False)
            ImportByMenu(xb, ThreePictures())
            PressKey(xb, 0, Keys.Return)
            CallPrivate(xb, "FileSelect", 1, True)
            Answering(Sub() xb.tsmPICTURE_QUEUE_CREATE.PerformClick(),
                      Sub(q As csCore.Forms.CreateQueue)
                          q.txtQueueName.Text = "Later"
                          q.cmdCREATE.PerformClick()
                      End Sub)
            xb.DispQueue()
            xb.pnlVIEWBOARD.Refresh()
            CallPrivate(xb, "pnlVIEWBOARD_MouseDoubleClick", xb.pnlVIEWBOARD, OnPicture(xb, 0, MouseButtons.Left))
            Assert.Equal(xbFindType.QueueFile, Field(Of xbFindType)(xb, "DisplayType"))
            Assert.Single(Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp"))
            CallPrivate(xb, "trvLIBRARY_NodeMouseClick", xb.trvLIBRARY, New TreeNodeMouseClickEventArgs(xb.trvLIBRARY.Nodes(1), MouseButtons.Left, 1, 0, 0))
            Assert.Equal(xbFindType.Tag, Field(Of xbFindType)(xb, "DisplayType"))
        End Using
    End Sub

    ' A mini album made in its dialog (the pictures of one album) is shown by the 表示 button.
    <Fact>
    Public Sub ShowsMiniAlbumPicturesByDisplayButton()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            Dim album = Field(Of List(Of AlbumInfo))(xb, "AlbumList")(0).AlbumName
            xb.mnuDISP_MINIALBUM.PerformClick()
            xb.cmdMACONFIG.PerformClick()
            xb.trvMINIALBUM.SelectedNode = xb.trvMINIALBUM.Nodes(0)
            Answering(Sub() xb.cmdMAMINIALBUMCRT.PerformClick(),
                      Sub(f As Global.EVVORIA.MiniAlbumConfigForm)
                          f.txtName.Text = "Trip"
                          f.cobTypeName0.SelectedItem = "アルバム名"
                          f.cobValue0.Text = album
                          f.cobMark0.SelectedItem = "に等しい"
                          f.cmdCREATE.PerformClick()
                      End Sub)
            xb.trvMINIALBUM.SelectedNode = xb.trvMINIALBUM.Nodes(0).Nodes(0)
            xb.cmdEXEC.PerformClick()
            Assert.Equal(xbFindType.MiniAlbumFile, Field(Of xbFindType)(xb, "DisplayType"))
            Assert.Equal(3, Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp").Count)
        End Using
    End Sub

    ' A queue of two tagged pictures, exported by キュー › エクスポート › 別プロジェクト, is there
    ' when the other project is opened: in an album named as its album here, found by its tag.
    <Fact>
    Public Sub ExportsQueueToAnotherProject()
        Dim folder = NewFolder()
        Using xb = StartXB()
            Dim other = CreateProjectByMenu(xb, folder, "Other")
            CreateProjectByMenu(xb, folder, "Family")
            Dim pics = ThreePictures()
            xb.ImportFilesMethod("Trip", {"Red.jpg", "Green.jpg"}.Select(Function(n) New TagSetFileInfo With {
                .FilePath = Path.Combine(pics, n), .Tag = New List(Of TagInfo) From {New TagInfo With {.TagName = "sea"}}}).ToList(), False)
            Dim id = Field(Of List(Of AlbumInfo))(xb, "AlbumList").Single().DirectoryName
            Dim queue = CStr(CallPrivate(xb, "QueueAdd", "Best"))
            xb.AddQueueForFileList(queue, {"Red.jpg", "Green.jpg"}.Select(Function(n) New csFileInfo With {
                .InfoType = csFileInfoType.Tag, .AlbumId = id, .FileName = n}).ToList())
            xb.DispQueue()
            xb.ctmQUEUE.Tag = 0
            Assert.Single(Answering(Sub() xb.tsmQUEUE_EXPORT_PROJECT.PerformClick(),
                                    Sub(f As Global.XB.QueueExportForm)
                                        f.txtPROJECT_PATH.Text = other
                                        f.cmdEXEC.PerformClick()
                                    End Sub))

            GetType(Global.XB.XB).GetField("CurrentProjectPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, other)
            Answering(Sub() CallPrivate(xb, "LoadProject", other), Sub(f As Global.XB.UpgradeReportForm) f.Close())
            Dim album = Field(Of List(Of AlbumInfo))(xb, "AlbumList").Single()
            Assert.Equal("Trip", album.AlbumName)
            Assert.Equal(2, album.Count)
            Assert.Equal(2, Directory.GetFiles(Path.Combine(Path.GetDirectoryName(other), "thumb", album.DirectoryName)).Length)
            Dim found = CType(CallPrivate(xb, "GetSearchFileInfo", xbFindType.TagFile, New dsMACriteria() {New dsMACriteria With {.TypeName = "tag", .Value = "sea", .Mark = "="}}, False), csFileInfo())
            Assert.Equal({"Green.jpg", "Red.jpg"}, found.Select(Function(f) f.FileName).OrderBy(Function(n) n))
        End Using
    End Sub


    ' A queue holding two different pictures of one name from two albums, exported to another
    ' project without their albums and tags, lands in one album as same.jpg and same(2).jpg.
    <Fact>
    Public Sub QueueExportIntoOneAlbumNumbersATakenName()
        Dim folder = NewFolder()
        Using xb = StartXB()
            Dim other = CreateProjectByMenu(xb, folder, "Other")
            CreateProjectByMenu(xb, folder, "Family")
            Dim pics = ThreePictures(), sources As New List(Of String)
            For Each c In {"Red", "Blue"}
                Dim album = Path.Combine(pics, c)
                Directory.CreateDirectory(album)
                File.Copy(Path.Combine(pics, c & ".jpg"), Path.Combine(album, "same.jpg"))
                sources.Add(Path.Combine(album, "same.jpg"))
                xb.ImportFilesMethod(c, New List(Of TagSetFileInfo) From {New TagSetFileInfo With {.FilePath = Path.Combine(album, "same.jpg"), .Tag = New List(Of TagInfo)}}, False)
            Next
            Dim queue = CStr(CallPrivate(xb, "QueueAdd", "Best"))
            xb.AddQueueForFileList(queue, Field(Of List(Of AlbumInfo))(xb, "AlbumList").Select(Function(a) New csFileInfo With {
                .InfoType = csFileInfoType.Tag, .AlbumId = a.DirectoryName, .FileName = "same.jpg"}).ToList())
            xb.DispQueue()
            xb.ctmQUEUE.Tag = 0
            Answering(Sub() xb.tsmQUEUE_EXPORT_PROJECT.PerformClick(),
                      Sub(f As Global.XB.QueueExportForm)
                          f.txtPROJECT_PATH.Text = other
                          f.chkALBUM_INHERIT.Checked = False
                          f.chkTAG_INHERIT.Checked = False
                          f.cmdEXEC.PerformClick()
                      End Sub)

            GetType(Global.XB.XB).GetField("CurrentProjectPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, other)
            Answering(Sub() CallPrivate(xb, "LoadProject", other), Sub(f As Global.XB.UpgradeReportForm) f.Close())
            Dim id = Field(Of List(Of AlbumInfo))(xb, "AlbumList").Single().DirectoryName
            Dim library = Path.Combine(Path.GetDirectoryName(other), "library", id)
            Dim copies = {"same.jpg", "same(2).jpg"}.Select(Function(n) File.ReadAllBytes(Path.Combine(library, n))).ToList()
            Assert.All(copies, Sub(c) Assert.Contains(sources, Function(p) File.ReadAllBytes(p).SequenceEqual(c)))
            Assert.False(copies(0).SequenceEqual(copies(1)))
            xb.DispAlbumFile(id, False)
            Dim board = LoadedBoard(xb)
            Assert.Equal({"same(2).jpg", "same.jpg"}, board.Select(Function(b) b.FileName).OrderBy(Function(n) n, StringComparer.Ordinal))
            Assert.All(board, Sub(b) Assert.NotNull(b.SourceBmp))
        End Using
    End Sub

    ' A file info pane hidden before モード › ビューワ or › danbooru comes back at its width by
    ' 表示(通常) in モード › ライブラリ, and shows the clicked picture.
    <Theory>
    <InlineData("mnuMODE_VIEWER")>
    <InlineData("mnuMODE_DANBOORU")>
    Public Sub HiddenFileInfoPaneKeepsItsWidthThroughAModeSwitch(mode As String)
        Using xb = StartXB()
            OpenAlbum(xb)
            xb.tsbDETAILDISP_1.PerformClick()
            Dim width = xb.TableLayoutPanel3.ColumnStyles(2).Width
            Assert.True(width > 0)
            xb.tsbDETAILDISP_3.PerformClick()
            CType(GetType(Global.XB.XB).GetProperty(mode, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(xb), ToolStripMenuItem).PerformClick()
            xb.mnuMODE_LIBRARY.PerformClick()
            xb.tsbDETAILDISP_1.PerformClick()
            Assert.Equal(width, xb.TableLayoutPanel3.ColumnStyles(2).Width)
            xb.pnlVIEWBOARD.Refresh()
            CallPrivate(xb, "pnlVIEWBOARD_MouseClick", xb.pnlVIEWBOARD, OnPicture(xb, 1, MouseButtons.Left))
            Assert.Equal(Path.GetFileNameWithoutExtension(Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")(1).FileName), xb.lblDISPFILENAME.Text)
        End Using
    End Sub

    ' アルバム › カタログ再作成 or システムキー更新 on an album whose catalog.xif is missing or
    ' damaged reports the error, closes its progress window and gives the main window back.
    <Theory>
    <InlineData("tsmALBUM_CATALOG_REBUILD", False)>
    <InlineData("tsmALBUM_CATALOG_REBUILD", True)>
    <InlineData("tsmALBUM_SYSTEMKEY_UPD3", True)>
    Public Sub AlbumJobOnAnUnreadableCatalogGivesTheWindowBack(item As String, damaged As Boolean)
        Using xb = StartXB()
            Dim library = Path.Combine(Path.GetDirectoryName(CreateProjectByMenu(xb, NewFolder(), "Family")), "library")
            ImportByMenu(xb, ThreePictures())
            Dim catalog = Path.Combine(library, Field(Of List(Of AlbumInfo))(xb, "AlbumList").Single().DirectoryName, "catalog.xif")
            If damaged Then File.WriteAllText(catalog, "<root>") Else File.Delete(catalog)
            xb.ctmALBUM.Tag = 0
            Dim menu = CType(GetType(Global.XB.XB).GetProperty(item, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(xb), ToolStripMenuItem)
            Dim messages = Answering(Sub() menu.PerformClick(), Sub(f As Global.XB.UpgradeReportForm) f.Close(), confirm:=True)
            Assert.Equal(2, messages.Count)
            Assert.True(xb.Enabled)
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is SplashForm)
        End Using
    End Sub

    ' A new project whose imported album is deleted (アルバム › 削除), with ゴミ箱 open on its top level.
    Private Shared Sub OpenTrashWithADeletedAlbum(xb As Global.XB.XB)
        CreateProjectByMenu(xb, NewFolder(), "Family")
        ImportByMenu(xb, ThreePictures())
        xb.ctmALBUM.Tag = 0
        Answering(Sub() xb.tsmALBUM_DELETE.PerformClick(), Sub(f As Global.XB.UpgradeReportForm) f.Close(), confirm:=True)
        xb.mnuDISP_TRUSH.PerformClick()
    End Sub

    ' ゴミ箱を空にする with a deleted album open in the trash leaves the board empty.
    <Fact>
    Public Sub EmptyingTheTrashClearsTheOpenTrashAlbum()
        Using xb = StartXB()
            OpenTrashWithADeletedAlbum(xb)
            xb.pnlVIEWBOARD.Refresh()
            CallPrivate(xb, "pnlVIEWBOARD_MouseDoubleClick", xb.pnlVIEWBOARD, OnPicture(xb, 0, MouseButtons.Left))
            Assert.Equal(xbFindType.TrushSub, Field(Of xbFindType)(xb, "DisplayType"))
            Assert.NotEmpty(Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp"))
            Answering(Sub() xb.mnuTOOL_LIBRARY_TRUSH_CLEAR.PerformClick(), Sub(f As Global.XB.UpgradeReportForm) f.Close(), confirm:=True)
            Assert.Empty(Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp"))
        End Using
    End Sub

    ' ゴミ箱 › 元のアルバムに戻す on a trashed picture whose thumbnail is missing reports the error
    ' and leaves the picture in the trash, listed in its catalog.
    <Fact>
    Public Sub TrashRecoveryOfAPictureWithoutThumbnailLeavesItInTheTrash()
        Using xb = StartXB()
            OpenTrashWithADeletedAlbum(xb)
            For i = 1 To 2
                xb.pnlVIEWBOARD.Refresh()
                CallPrivate(xb, "pnlVIEWBOARD_MouseDoubleClick", xb.pnlVIEWBOARD, OnPicture(xb, 0, MouseButtons.Left))
            Next
            Dim b = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")(0)
            File.Delete(Path.Combine(b.FolderPath.Replace("library", "thumb"), b.FileName))
            CallPrivate(xb, "FileSelect", 0, True)
            Dim messages = Answering(Sub() xb.tsmTRUSH_ORGALBUM_RECOVERY.PerformClick(), Sub(f As Global.XB.UpgradeReportForm) f.Close(), confirm:=True)
            Assert.Equal(2, messages.Count)
            Assert.True(File.Exists(Path.Combine(b.FolderPath, b.FileName)))
            Dim catalog = Xml.Linq.XElement.Load(Path.Combine(b.FolderPath, "catalog.xif"))
            Assert.Contains(catalog.Elements("file"), Function(f) f.@Name = b.FileName)
        End Using
    End Sub

    ' A double-click beside the pictures, and one on a picture opened by an outside program
    ' (Open App Option 2), leave the window's layout working: a panel docked afterwards takes the
    ' window's width.
    <Fact>
    Public Sub BoardDoubleClickLeavesTheLayoutOn()
        Using xb = StartXB()
            OpenAlbum(xb)
            Dim xpf = Field(Of String)(xb, "CurrentProjectPath")
            WriteConfig(xpf, "Open App Option", "2")
            WriteConfig(xpf, "Open App 2 Path", "/bin/true")
            Dim board = xb.pnlVIEWBOARD
            For Each e In {New MouseEventArgs(MouseButtons.Left, 2, board.Width - 2, board.Height - 2, 0), OnPicture(xb, 1, MouseButtons.Left)}
                CallPrivate(xb, "pnlVIEWBOARD_MouseDoubleClick", board, e)
                Dim p As New Panel With {.Dock = DockStyle.Top, .Height = 5}
                xb.Controls.Add(p)
                Assert.Equal(xb.ClientSize.Width, p.Width)
                xb.Controls.Remove(p)
            Next
        End Using
    End Sub

    ' Return on the trash's top level, which lists deleted batches, opens nothing; on a picture at
    ' the trash's picture level it opens the viewer, as a double-click does.
    <Fact>
    Public Sub ReturnInTheTrashOpensOnlyItsPictures()
        Using xb = StartXB()
            OpenTrashWithADeletedAlbum(xb)
            PressKey(xb, 0, Keys.Return)
            Assert.Equal(xbFindType.Trush, Field(Of xbFindType)(xb, "DisplayType"))
            Assert.False(xb.PictureView.Visible)
            For Each level In {xbFindType.TrushSub, xbFindType.TrushFile}
                xb.pnlVIEWBOARD.Refresh()
                CallPrivate(xb, "pnlVIEWBOARD_MouseDoubleClick", xb.pnlVIEWBOARD, OnPicture(xb, 0, MouseButtons.Left))
                Assert.Equal(level, Field(Of xbFindType)(xb, "DisplayType"))
            Next
            PressKey(xb, 0, Keys.Return)
            Assert.True(xb.PictureView.Visible)
            Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")
            Assert.Equal(board(0).FileName, Path.GetFileName(xb.PictureView.ContainerDim(xb.PictureView.Index)))
        End Using
    End Sub

    ' 全選択 with the multiple selection that the system options offer (File Select Option 2).
    Private Shared Sub SelectAll(xb As Global.XB.XB)
        GetType(Global.XB.XB).GetField("FileSelectOption", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(xb, "2")
        xb.tsbFILESELECTALL.PerformClick()
    End Sub

    ' 重複画像検索 with every picture selected shows each group of equal pictures once.
    <Fact>
    Public Sub DuplicateSearchShowsEachGroupOnce()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            Dim pics = ThreePictures()
            File.Copy(Path.Combine(pics, "Red.jpg"), Path.Combine(pics, "Red2.jpg"))
            ImportByMenu(xb, pics)
            PressKey(xb, 0, Keys.Return)
            SelectAll(xb)
            Assert.Empty(Answering(Sub() CallPrivate(xb, "tsmPICTURE_FINDDUPLICATIONFILE_Click", xb, EventArgs.Empty), Sub(f As Global.XB.UpgradeReportForm) f.Close()))
            ' A group is followed by an empty slot, a tile without a file.
            Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp").Where(Function(b) b.FileName IsNot Nothing)
            Assert.Equal({"Red.jpg", "Red2.jpg"}, board.Select(Function(b) b.FileName).OrderBy(Function(n) n))
        End Using
    End Sub

    ' The library panel floated into its own window by 分離 docks again by a second click.
    <Fact>
    Public Sub FloatedLibraryPanelDocksAgain()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            xb.tsbTREE_FLOAT.PerformClick()
            xb.tsbTREE_FLOAT.PerformClick()
            Assert.False(xb.pnlMAIN.IsDisposed)
            Assert.Same(xb.TableLayoutPanel3, xb.pnlMAIN.Parent)
        End Using
    End Sub

    ' Select stack 1 holds the pictures and stack 2 is in use: resetting stack 1 empties it.
    <Fact>
    Public Sub ResettingAnotherSelectStackEmptiesThatStack()
        Using xb = StartXB()
            OpenAlbum(xb)
            CallPrivate(xb, "SelectStackChange", 1, False)
            SelectAll(xb)
            CallPrivate(xb, "SelectStackChange", 2, True)
            Answering(Sub() CallPrivate(xb, "SelectStackReset", 1), Sub(f As Global.XB.UpgradeReportForm) f.Close(), confirm:=True)
            Assert.Empty(Field(Of List(Of csFileInfo))(xb, "SelectStackFiles1"))
        End Using
    End Sub

End Class
