Imports System.Xml
Imports csCore
Imports csCore.CatalogModules
Imports XB

''' <summary>
''' Each Fact drives real WinForms dialogs in-process. It shows the form so its load code runs, sets
''' controls directly, presses buttons with PerformClick, and then checks the files or properties
''' the dialog left behind. Private handlers and fields are reached through reflection with the
''' Instance and NonPublic flags. Modal child dialogs are answered by a timer that polls
''' Application.OpenForms.
''' </summary>
Public Class DialogTests
    Private Shared Function NewFolder() As String
        ' A GUID name under the temp folder gives every call its own empty directory, so the Facts
        ' do not see one another's files.
        Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Shared Sub WriteFile(path As String, text As String)
        ' File.WriteAllText does not create folders, so the parent folder is made first;
        ' Directory.CreateDirectory does nothing when it already exists. The parameter named path
        ' hides the Path class inside this method, which is why IO.Path is spelled out.
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllText(path, text)
    End Sub

    Private Shared Function NewConfig(path As String, ParamArray pairs As String()) As String
        Dim adds = ""
        ' pairs alternate key and value, so an odd count reads past the end at pairs(i + 1) and
        ' throws. Values are pasted in unescaped, so a quote, < or & in them would break the XML.
        ' For example, NewConfig(p, "a", "1") writes the fixed none entry followed by <add key="a"
        ' value="1" />.
        For i = 0 To pairs.Length - 1 Step 2
            adds &= "<add key=""" & pairs(i) & """ value=""" & pairs(i + 1) & """ />"
        Next
        WriteFile(path, "<configuration><appSettings><add key=""none"" value=""none"" />" & adds & "</appSettings></configuration>")
        Return path
    End Function

    ' Clicks a button; each window of the named type that opens meanwhile is handed to answer.
    Private Shared Sub ClickAnswering(button As Button, typeName As String, answer As Action(Of Form))
        ' The timer is started before the click because PerformClick does not return while a modal
        ' window it opened is still up. That modal message loop keeps dispatching Tick on the UI
        ' thread, so answer runs during the click. Disposing the timer at the end of the Using
        ' stops the polling.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' Forms are matched by type name, so a dialog class the
                                       ' tests do not reference directly can still be caught.
                                       ' ToList takes a snapshot because answer may close forms,
                                       ' which changes OpenForms during enumeration. Each tick
                                       ' hands over every matching form still open, so answer must
                                       ' close or dismiss it, or it is called again.
                                       For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.GetType().Name = typeName).ToList()
                                           answer(f)
                                       Next
                                   End Sub
            timer.Start()
            button.PerformClick()
        End Using
    End Sub

    ' A project's options dialog opens with the values saved in the project file, and OK writes
    ' the changed option while the saved ones it did not touch stay as they were.
    <Fact>
    Public Sub ProjectOptionsOpenWithSavedValuesAndOkWritesTheChange()
        Dim folder = NewFolder()
        Dim xpf As String
        ' The project file comes from the real CreateProject dialog, so the saved values checked
        ' below are whatever it writes for a new project. Any message box the create button shows
        ' is closed by the timer.
        Using c As New csCore.Forms.CreateProject()
            c.Show()
            c.rdoCRT_FOLDER_OPT_2.Checked = True
            c.txtCRT_FOLDER.Text = folder
            c.txtProjectName.Text = "p"
            ClickAnswering(c.cmdCREATE, "MessageBoxForm", Sub(m) m.Close())
            ' ProjectPath is read before the Using disposes the form.
            xpf = c.ProjectPath
        End Using
        Dim themes = Path.Combine(folder, "themes")
        ' Two theme folders are made under the path later given as SystemThemePath, one with a
        ' non-ASCII name and one named after the project's saved theme, so the saved theme exists
        ' among them.
        Directory.CreateDirectory(Path.Combine(themes, "赤"))
        Directory.CreateDirectory(Path.Combine(themes, ReadConfig(xpf, "theme")))
        Dim editor = Path.Combine(folder, "editor")
        ' The editor path points to a real, empty file and is saved into the project before the
        ' dialog opens, so it is one of the values that must survive OK unchanged.
        WriteFile(editor, "")
        WriteConfig(xpf, "Editer App 2 Path", editor)
        ' This snapshot is taken before the dialog opens. The loop after OK compares every one of
        ' these keys against the file, so any option the dialog rewrites without being touched
        ' shows up as a difference.
        Dim saved = {"theme", "Thumbnail Size", "Thumbnail Bitmap Memory", "Folder Catalog Hide Option", "Editer App 2 Path", "PCL Size", "PCL BackColor Option 2 Opacity", "IMV BackColor Option 2 Opacity"}.ToDictionary(Function(k) k, Function(k) ReadConfig(xpf, k))
        Using f As New ProjectOptionForm With {.SystemThemePath = themes, .ProjectConfigPath = xpf}
            f.Show()
            Assert.Equal(saved("theme"), f.cobICONTHEME.Text)
            Assert.Equal(CDec(saved("Thumbnail Size")), f.nudTHUMBNAILSIZE.Value)
            ' These expectations depend on what CreateProject saved for the bitmap memory and
            ' catalog hide options.
            Assert.True(f.rdoTHUMBNAIL_BITMAP_MEMORY_3.Checked)
            Assert.True(f.chkFOLDER_CATALOG_HIDE.Checked)
            ' This is the only change made in the dialog. OK is expected to store it as the string
            ' "True" under Hidden File Disp and to report no project reload.
            f.chkHIDDENDISP.Checked = True
            f.cmdOK.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.False(f.ProjectReload)
        End Using
        Assert.Equal("True", ReadConfig(xpf, "Hidden File Disp"))
        For Each kept In saved
            Assert.Equal(kept.Value, ReadConfig(xpf, kept.Key))
        Next
    End Sub

    ' The system options dialog, on the SystemSetting.cfg beside the program as XB opens it,
    ' shows the saved setting, and OK writes the changed one that XB.LoadSystemSetting reads.
    <Fact>
    Public Sub SystemOptionsWriteTheSettingThatLoadSystemSettingReads()
        ' This is a relative path, so it resolves against the process's current directory; the
        ' file there is shared with anything else that reads it.
        Const cfg = "SystemSetting.cfg"
        ' The previous value is captured so the Finally block can put it back even when an
        ' assertion fails.
        Dim before = ReadConfig(cfg, "Middle Button Action")
        Try
            WriteConfig(cfg, "Middle Button Action", "tasktray")
            Using f As New SystemOptionForm With {.SystemConfigPath = cfg}
                f.Show()
                ' The saved "tasktray" shows as the third radio button. Picking the second must
                ' come back as "minimize" once XB loads the file.
                Assert.True(f.rdoMIDDLEBUTTON_3.Checked)
                f.rdoMIDDLEBUTTON_2.Checked = True
                f.cmdOK.PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
            ' LoadSystemSetting and MiddleButtonClickActionFlg are not public, so both are reached
            ' by reflection. Invoke gets Nothing because the method takes no arguments.
            Const flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Using main As New Global.XB.XB()
                GetType(Global.XB.XB).GetMethod("LoadSystemSetting", flags).Invoke(main, Nothing)
                Assert.Equal("minimize", GetType(Global.XB.XB).GetField("MiddleButtonClickActionFlg", flags).GetValue(main))
            End Using
        Finally
            WriteConfig(cfg, "Middle Button Action", before)
        End Try
    End Sub

    ' The detailed filter: a file-name condition added through its dialog is written to the filter
    ' catalog, which the search reads back and matches files against.
    <Fact>
    Public Sub FilterFormWritesTheCatalogThatTheSearchUses()
        Dim folder = NewFolder()
        Using f As New FilterForm With {.FilterPath = folder}
            f.Show()
            ' The file-name dialog opens modally from the add button, so its fields are filled and
            ' its OK pressed from the timer callback while the click is still running.
            ClickAnswering(f.cmdADDFILTER_FILENAME, "FilterFileNameForm",
                Sub(d)
                    With CType(d, FilterFileNameForm)
                        .txtFILE_NAME.Text = "cat"
                        ' Index 4 is the mark that the list row checked below shows as を含む.
                        .cobMARK.SelectedIndex = 4
                        .cmdOK.PerformClick()
                    End With
                End Sub)
            ' The row's three subitems are the condition type, the typed value and the mark, in
            ' that order.
            Assert.Equal({"ファイル名", "cat", "を含む"}, f.lsvJOKEN1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            ' Exec writes lastfilter.xif into FilterPath, and the Using disposes the form before
            ' the catalog is read back.
            f.cmdEXEC.PerformClick()
        End Using
        ' Reading the catalog through CoreModules rather than the dialog proves the written file
        ' can be parsed by the search code; it holds exactly one criterion, of type "name".
        Dim criteria = CoreModules.GetFilterCatalog(folder, "lastfilter.xif")
        Assert.Equal("name", criteria.Single().TypeName)
        ' "black cat.jpg" holds "cat" and matches; "dog.jpg" does not.
        Assert.True(CoreModules.isMatching(New csFileInfo With {.FileName = "black cat.jpg"}, criteria(0)))
        Assert.False(CoreModules.isMatching(New csFileInfo With {.FileName = "dog.jpg"}, criteria(0)))
    End Sub

    ' The similar-picture search's options: an extension condition gives the criterion that the
    ' search matches files against.
    <Fact>
    Public Sub SimilarSearchOptionsGiveTheExtensionCriterion()
        Using f As New FindSimilarFileOption With {.CurrentProjectDataFolder = NewFolder()}
            f.Show()
            ' Choosing the extension type enables both the value box and the mark box.
            f.cobTypeName0.SelectedItem = "拡張子"
            Assert.True(f.cobValue0.Enabled And f.cobMark0.Enabled)
            f.cobValue0.Text = "jpg"
            ' Mark index 1 gives a criterion that accepts "jpg" and rejects "png", as the two
            ' checks after Exec show.
            f.cobMark0.SelectedIndex = 1
            f.cmdEXECUTE.PerformClick()
            ' MACriteria is filled when Exec is pressed, and the criterion is checked against bare
            ' csFileInfo objects that carry only an extension.
            Assert.True(CoreModules.isMatching(New csFileInfo With {.Ext = "jpg"}, f.MACriteria(0)))
            Assert.False(CoreModules.isMatching(New csFileInfo With {.Ext = "png"}, f.MACriteria(0)))
        End Using
    End Sub

    ' The tag manager edits a tag's entry (name, memo, group) in the list that its caller then
    ' saves to the project's tag catalog; the other tags are left alone.
    <Fact>
    Public Sub TagManagerEditsATagThatTheProjectCatalogThenHolds()
        Dim data = Path.Combine(NewFolder(), "data")
        ' The two tags have IDs t1 and t2 and no group attribute; the final check shows that an
        ' unset group loads as "none". The misspelled "sunst" is the name the edit replaces.
        WriteFile(Path.Combine(data, "tag.xif"), "<root><tag TagName=""sunst"" Count=""3"" ID=""t1"" LastDispFile="""" Memo="""" />" &
                                             "<tag TagName=""sea"" Count=""2"" ID=""t2"" LastDispFile="""" Memo=""blue"" /></root>")
        ' With a single group g1, index 1 in the group box below selects it, as the final check of
        ' GroupID "g1" confirms.
        WriteFile(Path.Combine(data, "taggroup.xif"), "<root><taggroup ID=""g1"" Name=""sky"" /></root>")
        Dim tags As List(Of TagInfo) = Nothing, groups As List(Of TagGroupInfo) = Nothing
        ProjectEdit.LoadTagInfo(data, tags)
        ProjectEdit.LoadTagGroupInfo(data, groups)
        Using f As New TagManagerForm With {.TagList = tags, .TagGroupList = groups, .TagManagerSettingPath = Path.Combine(data, "tagmanager.xif")}
            f.Show()
            Dim row = f.lsvTag.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "sunst")
            ' The click handler is private. The event point lies two pixels inside the row's
            ' bounds, so the handler's hit test finds that row and loads it into the edit panel.
            Dim click = GetType(TagManagerForm).GetMethod("lsvTag_MouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            click.Invoke(f, {f.lsvTag, New MouseEventArgs(MouseButtons.Left, 1, row.Bounds.X + 2, row.Bounds.Y + 2, 0)})
            Assert.Equal("sunst", f.txtTAGNAME_UPD.Text)
            f.txtTAGNAME_UPD.Text = "sunset"
            f.txtTAGMEMO_UPD.Text = "evening"
            f.cobTAGGROUP_UPD.SelectedIndex = 1
            f.cmdSETTING_UPD.PerformClick()
            ' The visible row is renamed in place.
            Assert.Equal("sunset", row.Text)
            ' A new filter rebuilds the rows; Update must not write the panel into another tag.
            f.txtFILTER_NAME.Text = "sea"
            f.cmdSETTING_UPD.PerformClick()
        End Using
        ' The list is written out and loaded again, so the checks read what the tag catalog file
        ' holds rather than the objects in memory.
        ProjectEdit.WriteTagInfo(data, tags)
        ProjectEdit.LoadTagInfo(data, tags)
        Dim edited = tags.Single(Function(t) t.TagID = "t1")
        Assert.Equal({"sunset", "evening", "g1"}, {edited.TagName, edited.Memo, edited.GroupID})
        ' t2 keeps its name, its memo and the default group, so the second Update wrote nothing
        ' into it.
        Assert.Equal({"sea", "blue", "none"}, tags.Where(Function(t) t.TagID = "t2").Select(Function(t) {t.TagName, t.Memo, t.GroupID}).Single())
    End Sub

    ' The album manager writes an edit to the album whose row was clicked, also when the list
    ' was sorted by another column in between.
    <Fact>
    Public Sub AlbumManagerEditsTheClickedAlbumAfterASort()
        ' The "none" group is the only group and matches both albums' GroupID.
        Dim groups As New List(Of AlbumGroupInfo) From {New AlbumGroupInfo With {.ID = "none", .Name = "(未設定)"}}
        Dim albums As New List(Of AlbumInfo) From {
            New AlbumInfo With {.AlbumName = "a", .Count = 5, .GroupID = "none", .DirectoryName = "d1", .Type = AlbumTypeInfo.Album},
            New AlbumInfo With {.AlbumName = "b", .Count = 1, .GroupID = "none", .DirectoryName = "d2", .Type = AlbumTypeInfo.Album}}
        Const flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Using f As New AlbumManagerForm With {.AlbumList = albums, .AlbumGroupList = groups, .AlbumManagerSettingPath = Path.Combine(NewFolder(), "albummanager.xif")}
            f.Show()
            Dim row = f.lsvAlbum.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "b")
            ' Clicking b's row first loads b into the edit panel.
            GetType(AlbumManagerForm).GetMethod("lsvAlbum_MouseClick", flags).Invoke(f, {f.lsvAlbum, New MouseEventArgs(MouseButtons.Left, 1, row.Bounds.X + 2, row.Bounds.Y + 2, 0)})
            ' Clicking column 2 re-sorts the list while b is selected. The edit must still land on
            ' b, whatever index its row has after the sort.
            GetType(AlbumManagerForm).GetMethod("lsvAlbum_ColumnClick", flags).Invoke(f, {f.lsvAlbum, New ColumnClickEventArgs(2)})
            f.txtALBUMNAME_UPD.Text = "b2"
            f.cmdSETTING_UPD.PerformClick()
        End Using
        ' AlbumList keeps its own order; only b is renamed, and a is untouched.
        Assert.Equal({"a", "b2"}, albums.Select(Function(a) a.AlbumName))
    End Sub

    ' The mini-album settings close with OK also when the project's current mini-album is not in
    ' the list; the current one is then kept.
    <Fact>
    Public Sub MiniAlbumSettingsCloseWithOkWhenTheCurrentOneIsNotListed()
        ' The only listed mini-album is home.xif, while the current one is old.xif, so the current
        ' file is not in the dialog's list.
        Dim list As New List(Of MAInfo) From {New MAInfo With {.Name = "ホーム", .FileName = "home.xif", .Type = "system"}}
        Using f As New MiniAlbumSettingForm With {.MAFolderPath = NewFolder(), .MAList = list, .CurrentMiniAlbumFileName = "old.xif"}
            f.Show()
            f.cmdOK.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' OK neither fails nor replaces the current file name with a listed one.
            Assert.Equal("old.xif", f.CurrentMiniAlbumFileName)
        End Using
    End Sub

    ' The picture picker hands back the file of the picture picked before OK.
    <Fact>
    Public Sub PicturePickerReturnsThePickedFile()
        Dim picked As New BitmapInfo With {.FolderPath = "a", .FileName = "p.jpg", .FileInfo = New csFileInfo With {.FolderPath = "a", .FileName = "p.jpg"}, .ThumbBmp = New Bitmap(4, 4), .SourceBmp = New Bitmap(4, 4), .State = 1}
        Using f As New PicturePicker With {.CurrentBmp = New List(Of BitmapInfo) From {picked}}
            f.Show()
            ' hasBmpRect maps drawn rectangles to indexes in CurrentBmp. The click at (5, 5) lies
            ' inside the rectangle (0, 0, 10, 10), so the handler picks index 0, the only picture.
            f.hasBmpRect = New Hashtable From {{New Rectangle(0, 0, 10, 10), 0}}
            GetType(PicturePicker).GetMethod("pnlViewBoard_MouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f.pnlVIEWBOARD, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            ' Select closes the dialog with OK and exposes the picked item's file info as
            ' SelectedFile.
            f.cmdSELECT.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal("p.jpg", f.SelectedFile.FileName)
        End Using
    End Sub

    ' The mini-album options keep a stored transparency flag: the box shows it, and OK without a
    ' touch stores it unchanged.
    <Fact>
    Public Sub MiniAlbumOptionsKeepTheTransparencyFlagOnOk()
        ' Only PCLSize and the opacity flag are set on the options object that the dialog shows
        ' and edits.
        Using f As New MiniAlbumOptionForm With {.UserOption = New UserOptionInfo With {.PCLSize = 150, .PCLBackColorOption2Opacity = True}}
            f.Show()
            Assert.True(f.chkPCLBACKCLR_2.Checked)
            ' OK with the box untouched writes the box's state back, so the flag must still be
            ' True.
            f.cmdOK.PerformClick()
            Assert.True(f.UserOption.PCLBackColorOption2Opacity)
        End Using
    End Sub

    ' With the empty slots hidden, a tag clicker edit goes to the slot of the clicked row.
    <Fact>
    Public Sub TagClickerManagerEditsTheClickedSlotWhileEmptySlotsAreHidden()
        Dim folder = NewFolder()
        Dim clicker = Path.Combine(folder, "c.xif")
        ' The file has three slots: slot 1 has an empty name, and slots 2 and 3 hold sky and sea.
        WriteFile(clicker, "<root><clicker No=""1"" Name="""" /><clicker No=""2"" Name=""sky"" /><clicker No=""3"" Name=""sea"" /></root>")
        ' TagClickerLoad fills GlobalResource.TagClickerTypeList, which the final check reads
        ' after loading the file again.
        CoreModules.TagClickerLoad(clicker)
        Dim tags As New List(Of TagInfo) From {New TagInfo With {.TagName = "wave", .Count = 1}}
        ' XB serves as the manager's OwnerForm. Both forms are disposed at the end of this Using,
        ' in reverse order, so the manager goes first.
        Using main As New Global.XB.XB(), f As New TagClickerManagerForm With {.OwnerForm = main, .TagClickerPath = folder, .CurrentFilePath = "c.xif", .TagClickerList = New List(Of TagClickerInfo), .TagList = tags}
            f.Show()
            f.rdoMODE_0.Checked = True
            ' Hiding the empty slot drops slot 1 from the list, so row positions and slot numbers
            ' no longer line up.
            f.chkNOSETTINGKEY_HIDE.Checked = True
            Dim row = f.lsvTAGSETS.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "sea")
            ' Clicking the row opens the tag picker modally. The timer types "wave", the only tag
            ' in TagList, and presses OK.
            Using t As New Timer With {.Interval = 50}
                AddHandler t.Tick, Sub()
                                       For Each d In Application.OpenForms.OfType(Of csCore.Forms.TagSelectForm)().ToList()
                                           d.cobTAG.Text = "wave"
                                           d.cmdOK.PerformClick()
                                       Next
                                   End Sub
                t.Start()
                ' The row is clicked through its private handler, with a point inside its bounds.
                GetType(TagClickerManagerForm).GetMethod("lsvTAGSETS_MouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f.lsvTAGSETS, New MouseEventArgs(MouseButtons.Left, 1, row.Bounds.X + 2, row.Bounds.Y + 2, 0)})
            End Using
        End Using
        ' Loading the file again shows what was saved: slot 3 now holds wave, slot 1 stays empty
        ' and slot 2 keeps sky.
        CoreModules.TagClickerLoad(clicker)
        Assert.Equal({"", "sky", "wave"}, GlobalResource.TagClickerTypeList.Select(Function(c) c.Name))
    End Sub

    ' A key of the tag keymap keeps its tag, in the map file too, when the tag pick is cancelled.
    <Fact>
    Public Sub TagKeymapManagerKeepsAKeysTagWhenThePickIsCancelled()
        Dim folder = NewFolder()
        Dim map = Path.Combine(folder, "k.xif")
        ' An empty catalog is made first. One keymap node is then added with
        ' ModulesXAF.AddKeymapNode, giving key "1" the tag "sea"; the final lookup finds it under
        ' Keys.D1.
        CoreModules.CreateNullCatalog(map)
        Dim doc As New XmlDocument : doc.Load(map)
        ModulesXAF.AddKeymapNode(doc, "sea", "user", "1", "", "", "")
        doc.Save(map)
        ' TagKeyMapLoad fills GlobalResource.TagKeymapHashList, which is loaded again after the
        ' form closes.
        CoreModules.TagKeyMapLoad(map)
        Using main As New Global.XB.XB(), f As New TagKeymapManagerForm With {.OwnerForm = main, .TagKeymapPath = folder, .CurrentFilePath = "k.xif", .TagKeymapList = New List(Of TagKeymapInfo), .TagList = New List(Of TagInfo)}
            f.Show()
            Dim row = f.lsvKEYMAP.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "sea")
            Using t As New Timer With {.Interval = 50}
                ' Closing the picker without pressing OK is the cancelled pick.
                AddHandler t.Tick, Sub() Application.OpenForms.OfType(Of csCore.Forms.TagSelectForm)().ToList().ForEach(Sub(d) d.Close())
                t.Start()
                GetType(TagKeymapManagerForm).GetMethod("lsvKEYMAP_MouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f.lsvKEYMAP, New MouseEventArgs(MouseButtons.Left, 1, row.Bounds.X + 2, row.Bounds.Y + 2, 0)})
            End Using
            ' The row still shows sea after the cancel.
            Assert.Equal("sea", row.SubItems(1).Text)
        End Using
        CoreModules.TagKeyMapLoad(map)
        ' The table is keyed by the integer key code, here that of Keys.D1, and the map file still
        ' gives "sea" for it.
        Assert.Equal("sea", GlobalResource.TagKeymapHashList(CInt(Keys.D1)))
    End Sub

    ' A project of version 0.8 goes through the whole upgrade chain in the order the program runs
    ' it: every step succeeds and the catalogs gain what each version added.
    <Fact>
    Public Sub UpgradeChainBringsAnOldProjectsCatalogsUpToDate()
        Dim project = NewFolder()
        Dim xpf = NewConfig(Path.Combine(project, "ProjectSetting.xpf"), "Project Version", "0.8.0.0", "Project Readerble Version", "0.8.0.0")
        ' The album has no LastDispFile or Count attribute yet; the checks after the chain expect
        ' both.
        WriteFile(Path.Combine(project, "data", "album.xif"), "<root><album AlbumName=""trip"" DirectoryName=""a1"" /></root>")
        WriteFile(Path.Combine(project, "data", "tag.xif"), "<root><tag TagName=""sea"" Count=""1"" /></root>")
        WriteFile(Path.Combine(project, "data", "keyword.xif"), "<root />")
        ' Album folder a1 holds a catalog with one file entry, and a real JPEG is saved under that
        ' entry's name.
        WriteFile(Path.Combine(project, "library", "a1", "catalog.xif"), "<root><file Name=""p.jpg"" /></root>")
        Using picture As New Bitmap(4, 4)
            picture.Save(Path.Combine(project, "library", "a1", "p.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        WriteFile(Path.Combine(project, "ma", "ma.xif"), "<root><node /></root>")
        ' The tagkeymap and tagclicker folders exist but are empty, and the chain must create a
        ' list.xif in each along with the file it names.
        Directory.CreateDirectory(Path.Combine(project, "tagkeymap"))
        Directory.CreateDirectory(Path.Combine(project, "tagclicker"))
        Using owner As New Form
            owner.Show()
            For Each upgradeType In {GetType(UpgradeClass_0900), GetType(UpgradeClass_0910), GetType(UpgradeClass_0960), GetType(UpgradeClass_1103),
                              GetType(UpgradeClass_1104), GetType(UpgradeClass_1202), GetType(UpgradeClass_1220), GetType(UpgradeClass_1600),
                              GetType(UpgradeClass_1700), GetType(UpgradeClass_1710), GetType(UpgradeClass_1800), GetType(UpgradeClass_1810)}
                ' Each upgrade class is built with the owner form as its constructor argument and
                ' used late-bound through Object, so ProjectPath and UpgradeProject resolve at run
                ' time; this needs Option Strict Off.
                Dim upgrade As Object = Activator.CreateInstance(upgradeType, owner)
                upgrade.ProjectPath = xpf
                ' The type name is the assertion message, so a failing step is named in the
                ' result.
                Assert.True(upgrade.UpgradeProject(), upgradeType.Name)
                ' The version is checked partway through the chain, after the 1104 step, to show
                ' that the steps update the project file as they go.
                If upgradeType Is GetType(UpgradeClass_1104) Then Assert.Equal("1.1.0.4", ReadConfig(xpf, "Project Version"))
            Next
        End Using
        Dim album As New XmlDocument : album.Load(Path.Combine(project, "data", "album.xif"))
        ' The album gains an empty LastDispFile and a Count of "1".
        Assert.Equal({"", "1"}, {album("root")("album").GetAttribute("LastDispFile"), album("root")("album").GetAttribute("Count")})
        Dim catalog As New XmlDocument : catalog.Load(Path.Combine(project, "library", "a1", "catalog.xif"))
        ' The library catalog's file entry gains EBO with the value "n".
        Assert.Equal("n", catalog("root")("file").GetAttribute("EBO"))
        For Each kind In {"ma", "tagkeymap", "tagclicker"}
            ' For each of the three folders, the first entry in list.xif names a file that must
            ' exist beside it.
            Dim list As New XmlDocument : list.Load(Path.Combine(project, kind, "list.xif"))
            Dim file = list("root").FirstChild.Attributes("FileName").Value
            Assert.True(IO.File.Exists(Path.Combine(project, kind, file)), kind)
        Next
        ' These two config keys hold the values the chain stored.
        Assert.Equal({"150", "false"}, {ReadConfig(xpf, "IMV Thumbnail Size"), ReadConfig(xpf, "Use Project Filter")})
    End Sub

    ' The library rebuild: the album mode catalogs a folder that holds one picture and no catalog,
    ' the per-item mode with the thumbnail option makes the thumbnail again (and leaving it with
    ' no option checked enables Exec again), the per-item and tag-index modes catalog and list a
    ' folder the album list lacks, the album pass alone keeps a folder of one picture without a
    ' catalog, and a catalog that cannot be read is reported instead of completion.
    <Fact>
    Public Sub LibraryRebuildRunsThePerItemOptionsAndKeepsALonePicture()
        Dim project = NewFolder()
        For Each folder In {"data", "hash", "index", "thumb", Path.Combine("library", "a1"), Path.Combine("library", "a2")}
            Directory.CreateDirectory(Path.Combine(project, folder))
        Next
        Dim library = Path.Combine(project, "library")
        ' Only jpg is a managed type, so only .jpg files count as pictures in the rebuild.
        GlobalResource.ManagedImageTypeList = New List(Of ManagedImageTypeInfo) From {New ManagedImageTypeInfo With {.Extension = "jpg"}}
        ' a1 starts with an empty catalog and a picture, while a2 has a picture and no catalog at
        ' all.
        CoreModules.CreateNullCatalog(Path.Combine(library, "a1", "catalog.xif"))
        Using picture As New Bitmap(40, 20)
            picture.Save(Path.Combine(library, "a1", "p.jpg"), Imaging.ImageFormat.Jpeg)
            picture.Save(Path.Combine(library, "a2", "lone.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        ' This is a factory because each run disposes its dialog, and the next run needs a fresh
        ' form with the same folders.
        Dim dialog = Function() New LibraryReBuild With {.ProjectConfigPath = Path.Combine(project, "ProjectSetting.xpf"), .ProjectDataFolder = Path.Combine(project, "data"),
                                                         .ProjectHashFolder = Path.Combine(project, "hash"), .ProjectIndexFolder = Path.Combine(project, "index"),
                                                         .ProjectLibraryFolder = library, .ProjectThumbFolder = Path.Combine(project, "thumb"), .ThumbnailSize = 10, .ThumbnailQuality = 80}
        Dim messages As New List(Of String)
        Dim run = Sub(setUp As Action(Of LibraryReBuild))
                      Using f = dialog()
                          f.Show()
                          setUp(f)
                          messages.Clear()
                          ' Every message box shown during Exec is recorded from its private
                          ' msgbox_text field and then dismissed by setting DialogResult, which
                          ' ends a modal dialog.
                          ClickAnswering(f.cmdEXEC, "MessageBoxForm", Sub(m)
                                                                          messages.Add(CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(m)))
                                                                          m.DialogResult = DialogResult.OK
                                                                      End Sub)
                          Assert.False(f.cmdEXEC.Visible)
                      End Using
                  End Sub
        Dim albums As List(Of AlbumInfo) = Nothing
        ' Makes a library folder holding p.jpg, copied from lone.jpg, with neither a catalog nor
        ' an album entry.
        Dim unlisted = Sub(folder As String)
                           Directory.CreateDirectory(Path.Combine(library, folder))
                           File.Copy(Path.Combine(library, "a2", "lone.jpg"), Path.Combine(library, folder, "p.jpg"))
                       End Sub
        ' Checks that a folder gained a catalog listing p.jpg and an entry in the album list,
        ' which is reloaded from the data folder each time.
        Dim listed = Sub(folder As String)
                         Assert.Contains("p.jpg", File.ReadAllText(Path.Combine(library, folder, "catalog.xif")))
                         ProjectEdit.LoadAlbumInfo(Path.Combine(project, "data"), albums)
                         Assert.Contains(folder, albums.Select(Function(a) a.DirectoryName))
                     End Sub
        ' The first run, in album mode, must give a2 a catalog with lone.jpg and put both folders
        ' in the album list.
        run(Sub(f) f.rdoREBUILD_ALBUM.Checked = True)
        Assert.Contains(messages, Function(m) m.Contains("完了"))
        Assert.Contains("lone.jpg", File.ReadAllText(Path.Combine(library, "a2", "catalog.xif")))
        ProjectEdit.LoadAlbumInfo(Path.Combine(project, "data"), albums)
        Assert.Equal({"a1", "a2"}, albums.Select(Function(a) a.DirectoryName).OrderBy(Function(d) d))
        ' File.Delete does not throw when the file is missing, so this works whether or not the
        ' first run made the thumbnail; the next run must create it either way.
        File.Delete(Path.Combine(project, "thumb", "a1", "p.jpg"))
        unlisted("a4")
        ' Per-item mode with no option checked disables Exec, and switching to album mode enables
        ' it again. The run itself then uses per-item mode with the thumbnail option.
        run(Sub(f)
                f.rdoREBUILD_2.Checked = True
                Assert.False(f.cmdEXEC.Enabled)
                f.rdoREBUILD_ALBUM.Checked = True
                Assert.True(f.cmdEXEC.Enabled)
                f.rdoREBUILD_2.Checked = True : f.chkREBUILD_THUMBNAIL.Checked = True
            End Sub)
        Assert.True(File.Exists(Path.Combine(project, "thumb", "a1", "p.jpg")))
        listed("a4")
        unlisted("a5")
        ' Tag-index mode must also catalog and list a folder the album list does not know.
        run(Sub(f) f.rdoREBUILD_TAGINDEX.Checked = True)
        listed("a5")
        ' a3 has a picture and no catalog. AlbumRebuild is called on its own, on a form that is
        ' not shown, and the picture must still be there afterwards.
        Directory.CreateDirectory(Path.Combine(library, "a3"))
        File.Copy(Path.Combine(library, "a1", "p.jpg"), Path.Combine(library, "a3", "p.jpg"))
        Using f = dialog()
            GetType(LibraryReBuild).GetMethod("AlbumRebuild", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {False})
        End Using
        Assert.True(File.Exists(Path.Combine(library, "a3", "p.jpg")))
        ' The catalog is cut off mid-element, so it cannot be parsed; the run must report the
        ' failure message rather than completion.
        File.WriteAllText(Path.Combine(library, "a1", "catalog.xif"), "<root><file Name=""p.jpg""")
        run(Sub(f) f.rdoREBUILD_ALBUM.Checked = True)
        Assert.DoesNotContain(messages, Function(m) m.Contains("完了"))
        Assert.Contains(messages, Function(m) m.Contains("失敗"))
    End Sub

    ' The HTML export: an error (a thumbnail size of zero from non-numeric input) is reported and
    ' the dialog stays open; with a size entered, the export writes the page and closes.
    <Fact>
    Public Sub HtmlExportReportsAnErrorAndKeepsTheDialogOpen()
        Dim folder = NewFolder()
        Using picture As New Bitmap(40, 20)
            picture.Save(Path.Combine(folder, "p.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim target = NewFolder()
        Dim item As New BitmapInfo With {.FileInfo = New csFileInfo With {.FolderPath = folder, .FileName = "p.jpg"}}
        Using f As New ExportForm With {.ContainerBmp = {item}}
            f.Show()
            ' Tab index 1 selects the HTML export.
            f.tabEXPORT.SelectedIndex = 1
            f.txtEXPORT_FOLDER.Text = target
            f.txtEXPORT_HTML_COLUMN_COUNT.Text = "4"
            ' The column count is valid but the size is not, so the first export's failure comes
            ' from the size alone.
            f.txtEXPORT_HTML_THUMBNAIL_SIZE.Text = "abc"
            Dim messages As New List(Of String)
            ' Records each message box's text and closes the box; both export clicks share this
            ' handler.
            Dim answer = Sub(m As Form)
                             messages.Add(CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(m)))
                             m.Close()
                         End Sub
            ClickAnswering(f.cmdEXPORT, "MessageBoxForm", answer)
            Assert.DoesNotContain(messages, Function(m) m.Contains("正常"))
            ' The form is still visible after the failed export.
            Assert.True(f.Visible)
            messages.Clear()
            ' With a numeric size, the second export must succeed and write catalog.html into the
            ' target folder.
            f.txtEXPORT_HTML_THUMBNAIL_SIZE.Text = "10"
            ClickAnswering(f.cmdEXPORT, "MessageBoxForm", answer)
            Assert.Contains(messages, Function(m) m.Contains("正常"))
        End Using
        ' The page refers to the thumbnail by a relative, forward-slash path under
        ' catalog/thumbnail.
        Assert.Contains("catalog/thumbnail/p.jpg", File.ReadAllText(Path.Combine(target, "catalog.html")))
    End Sub
End Class
