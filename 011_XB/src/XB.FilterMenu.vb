' Handles the XB form's fuzzy file selection, album-wide file renaming, filter-menu modes and
' update-stack status. Fuzzy selection asks for a pattern and walks dsCurrentBmp, marking each
' match as Checked and recording it in SelectedItem by its list index, then fills the detail panel
' for the whole selection. Bulk renaming walks the album's catalog.xif file elements, gives each
' library file and its thumb counterpart a numbered name, moves its keyword and tag index entries,
' saves the catalog once, and re-runs cmdEXEC_Click to redisplay. Filter modes 1 and 2 build or
' load a criteria list, re-query the album held in the saved AlbumFile state, keep only files
' matching every criterion and display them sorted; the menu check marks and isFiltering record
' the active mode. Selection and renaming disable the form, set Processing and show a SplashForm
' that is closed and disposed afterward.
Imports System.Xml
Imports System.IO
Imports csCore
Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    ''' <summary>
    ''' ファイルの曖昧指定選択処理
    ''' </summary>
    Private Sub SpecifiedFileNameSelect()
        Dim s As String
        Dim i As Integer
        Dim j As Integer
        Dim idx As Integer
        Dim Item As csCore.BitmapInfo
        ' Any FileSelectOption other than "1" resets the selection and continues only when there
        ' is a bitmap list and the display is neither None nor FindFile.
        If FileSelectOption = "1" Then
            '全選択は全て解除してから選択と同意
            SelectedItemReset(True, True)
            Exit Sub
        Else
            ' The count and the table are cleared here and again after the prompt, so a cancelled
            ' prompt still leaves nothing selected.
            SelectedItemReset(True, True)
            SelectedItemCount = 0
            SelectedItem = New Hashtable
            If DisplayType = xbFindType.None Then
                ClearDispFileInfo()
                Exit Sub
            End If
            If DisplayType = xbFindType.None Then
                ClearDispFileInfo()
                Exit Sub
            End If
            ' Fuzzy selection is not offered for FindFile results; the detail panel is cleared and
            ' the method returns with nothing selected.
            If DisplayType = xbFindType.FindFile Then
                ClearDispFileInfo()
                Exit Sub
            End If
            If IsNothing(dsCurrentBmp) Then
                Exit Sub
            End If
        End If

        ' InputBox returns an empty string both on Cancel and on blank input, so both leave by the
        ' next line with the selection already reset.
        s = InputBox("ファイル名を指定して下さい", "曖昧指定検索")
        If Len(s) = 0 Then Exit Sub
        ' Every list-view row is deselected; matches below are marked through the Checked flag of
        ' the dsCurrentBmp entries, not through lsvMAIN.
        For idx = 0 To lsvMAIN.Items.Count - 1
            lsvMAIN.Items(idx).Selected = False
        Next

        Enabled = False
        Processing = True
        SelectedItemCount = 0
        SelectedItem = New Hashtable
        frmSplash = New SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = 1
        frmSplash.Text = "ファイル選択中・・・"
        frmSplash.Show(Me)
        i = 0
        ' j is the full entry count, including entries with an empty FileName that the loop skips,
        ' so with 10 entries of which 2 are nameless the counter ends at "( 8 / 10 )".
        j = dsCurrentBmp.Count
        frmSplash.prgValue = i
        frmSplash.prgMaximum = j
        For idx = 0 To dsCurrentBmp.Count - 1
            ' A nonzero length converts to True; entries with an empty name are neither counted
            ' nor tested.
            If Len(dsCurrentBmp(idx).FileName) Then
                i = i + 1
                ' DoEvents lets the splash repaint during the loop, while the disabled main form
                ' ignores input meanwhile.
                Application.DoEvents()
                frmSplash.PerformStep()
                frmSplash.Msg = "ファイル選択中・・・( " & i & " / " & j & " )"
                frmSplash.Refresh()
                Item = dsCurrentBmp(idx)
                ' Both sides are lowercased and wrapped in "*", making this a case-insensitive
                ' contains test: "IMG" becomes "*img*" and matches "photo_IMG01.JPG". Like
                ' wildcards typed by the user (?, #, [ ]) keep their meaning.
                If LCase(Item.FileInfo.FileName) Like "*" & LCase(s) & "*" Then
                    dsCurrentBmp(idx).Checked = True
                    SelectedItemCount = SelectedItemCount + 1
                    ' The key is the entry's index in dsCurrentBmp and the table was just
                    ' recreated, so each index is added at most once and Add cannot meet a
                    ' duplicate key.
                    SelectedItem.Add(idx, dsCurrentBmp(idx).FileInfo)
                End If
            End If
        Next
        frmSplash.Visible = False
        Me.Activate()
        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing
        Processing = False
        Me.Enabled = True
        ' After the scan the tag, keyword and hidden editors are enabled for editing the whole
        ' selection, and the exec and back buttons are disabled.
        cobDISPFILETAG.Enabled = True
        lstDISPFILETAG.Enabled = True
        cobDISPFILEKEYWORD.Enabled = True
        chkDISPFILEHIDDEN.Enabled = True
        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False

        ' Every detail label gets the "(multiple values)" placeholder whatever the count; the
        ' file-name label shows the count instead, e.g. "(3個のファイル)" for three matches.
        lblDISPALBUMNAME.Text = "(複数の値)"
        lblDISPFILENAME.Text = "(" & SelectedItemCount & "個のファイル)"
        lblDISPFILEEXT.Text = "(複数の値)"
        lblDISPFILESIZE.Text = "(複数の値)"
        lblDISPFILEHASH.Text = "(複数の値)"
        lblDISPFILEWIDTH.Text = "(複数の値)"
        lblDISPFILEHEIGHT.Text = "(複数の値)"
        lblDISPFILECRTYMD.Text = "(複数の値)"
        lblDISPFILEUPDYMD.Text = "(複数の値)"
        lblDISPFILELOADYMD.Text = "(複数の値)"
        cobDISPFILETAG.Text = ""
        lstDISPFILETAG.Items.Clear()
        cobDISPFILEKEYWORD.Text = ""
        ' Indeterminate because the hidden flag may differ across the selected files.
        chkDISPFILEHIDDEN.CheckState = CheckState.Indeterminate
        ' These run after the tag list and keyword box are emptied, so anything they add is not
        ' mixed with the previously shown file's values.
        MultiTagGet()
        MultiKeyWordGet()

        ' With exactly one match the loop finds its Checked entry and loads its details over the
        ' placeholders; with none the panel is cleared; with two or more the placeholders stay.
        If SelectedItemCount > 0 Then
            If SelectedItemCount = 1 Then
                For idx = 0 To dsCurrentBmp.Count - 1
                    If dsCurrentBmp(idx).Checked = True Then
                        LoadDispFileInfo(dsCurrentBmp(idx).FileInfo)
                    End If
                Next
            End If
        Else
            ClearDispFileInfo()
        End If
        ' Repaints the view board after the Checked flags changed.
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' The three selection buttons only forward to their worker methods and pass on neither sender
    ''' nor event arguments.
    ''' </summary>
    Private Sub cmdSPECIFIEDFILENAME_SELECT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSPECIFIEDFILENAME_SELECT.Click
        SpecifiedFileNameSelect()
    End Sub

    Private Sub cmdSPECIFIEDFILETAG_SELECT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSPECIFIEDFILETAG_SELECT.Click
        SpecifiedTagSelect()
    End Sub

    Private Sub cmdDUPLICATEFILE_SELECT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDUPLICATEFILE_SELECT.Click
        DuplicateFileSelect()
    End Sub
    ''' <summary>
    ''' Queues a tag record only when UseUpdateStack is True. Any exception, such as calling Add on
    ''' an UpdateStack that is Nothing, is swallowed, so the caller never sees a failure.
    ''' </summary>
    Private Sub AddUpdateStackForTagInfo(ByVal AlbumID As String, ByVal FileName As String, ByVal TagName As String)
        Try
            If UseUpdateStack = False Then Exit Sub
            Dim us As UpdateStackInfo
            us = New UpdateStackInfo
            us.UpdFlg = "a"
            us.AlbumID = AlbumID
            us.FileName = FileName
            us.UpdType = xbUpdateStackType.Tag
            us.Value = TagName
            UpdateStack.Add(us)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' With the stack enabled, the queued list is replaced by a new empty list whether or not it
    ''' held entries; the title bar is then refreshed in either case.
    ''' </summary>
    Private Sub UpdateStackProc()
        Try
            If UseUpdateStack Then
                If UpdateStack.Count <> 0 Then
                    '本処理自体を書いていない 0.1
                End If
                UpdateStack = New List(Of UpdateStackInfo)
            End If
            DispUpdateStackInfo()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The window title reports one of three states: stack disabled, stack enabled but empty, or
    ''' stack holding entries.
    ''' </summary>
    Private Sub DispUpdateStackInfo()
        Try
            If UseUpdateStack = False Then
                Me.Text = "更新スタック無効"
                Exit Sub
            End If
            If UpdateStack.Count = 0 Then
                Me.Text = "更新スタックデータ無し"
            Else
                Me.Text = "更新スタックデータ有り"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ファイル名一括変更
    ''' </summary>
    Private Sub tsmALBUM_ALLFILE_RENAME_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsmALBUM_ALLFILE_RENAME.Click
        ' The album comes from the dsCurrentBmp entry whose index the album context menu keeps in
        ' its Tag; its name and file count are passed to the rename dialog, which supplies the new
        ' base name and digit count.
        Try
            Dim AlbumId As String
            Dim AlbumName As String
            Dim CatalogFile As String
            Dim AlbumFileCount As Integer
            Dim AlbumPath As String
            Dim AlbumFileRenameForm1 As AlbumFileRenameForm
            Dim NewFileName As String
            Dim NewFileKeta As Integer
            Dim Progress As Integer
            Dim MaxProgress As Integer
            Dim OldFileName As String
            Dim NewFileName1 As String
            Dim NewFilePath As String
            Dim FileNo As Integer
            Dim catalogxml As XmlDocument
            Dim xmlnode As Object
            Dim xeChild As XmlNode
            Dim ErrorCount As Integer

            'アルバムIDの取得
            AlbumId = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumId
            AlbumName = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, AlbumId)
            AlbumFileCount = CoreModules.GetAlbumFileCount(CurrentProjectLibraryFolder, AlbumId)
            AlbumFileRenameForm1 = New AlbumFileRenameForm
            AlbumFileRenameForm1.AlbumID = AlbumId
            AlbumFileRenameForm1.AlbumName = AlbumName
            AlbumFileRenameForm1.AlbumFileCount = AlbumFileCount
            ' Only OK continues; cancelling leaves files, indexes and catalog untouched.
            If AlbumFileRenameForm1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    AlbumPath = CurrentProjectLibraryFolder & "/" & AlbumId
                    CatalogFile = CurrentProjectLibraryFolder & "/" & AlbumId & "/catalog.xif"
                    ' A missing catalog stops the rename before the form is disabled, so no UI
                    ' state needs restoring.
                    If Not File.Exists(CatalogFile) Then
                        MsgBox("カタログファイルが存在しません" & vbCrLf & "処理を中断します")
                        Exit Sub
                    End If
                    NewFileName = AlbumFileRenameForm1.NewFileName
                    NewFileKeta = AlbumFileRenameForm1.NewFileKeta


                    Enabled = False
                    Processing = True
                    frmSplash = New SplashForm
                    frmSplash.prgValue = 0
                    frmSplash.prgMaximum = 1
                    frmSplash.Text = "ファイル名一括変更"
                    frmSplash.Show(Me)
                    frmSplash.Activate()
                    frmSplash.Msg = "カタログ読込中・・・"
                    catalogxml = New XmlDocument
                    catalogxml.Load(CatalogFile)
                    Progress = 0
                    ' The progress maximum comes from GetAlbumFileCount rather than from the
                    ' number of file elements in the catalog.
                    MaxProgress = AlbumFileCount
                    frmSplash.prgValue = Progress
                    frmSplash.prgMaximum = MaxProgress
                    FileNo = 0
                    ErrorCount = 0
                    '/root/file
                    For Each xmlnode In catalogxml.Item("root").GetElementsByTagName("file")
                        Progress = Progress + 1
                        FileNo = FileNo + 1
                        Application.DoEvents()
                        frmSplash.PerformStep()
                        frmSplash.Msg = "ファイル名変更中・・・( " & Progress & " / " & MaxProgress & " )"
                        frmSplash.Refresh()

                        OldFileName = CurrentProjectLibraryFolder & "/" & AlbumId & "/" & xmlnode.Attributes.GetNamedItem("Name").Value
                        ' The format string is NewFileKeta zeros, giving zero padding: base "pic",
                        ' 3 digits and FileNo 7 give "pic007", plus the old extension, e.g.
                        ' "pic007.jpg". Numbers wider than the digit count print in full, so 1234
                        ' gives "pic1234".
                        NewFileName1 = NewFileName & Format(FileNo, StrDup(NewFileKeta, "0"))
                        NewFilePath = CurrentProjectLibraryFolder & "/" & AlbumId & "/" & NewFileName1 & System.IO.Path.GetExtension(xmlnode.Attributes.GetNamedItem("Name").Value)
                        ' Numbers already taken on disk are skipped, and FileNo keeps the advanced
                        ' value for later files. If pic001.jpg exists, the first file becomes
                        ' pic002.jpg and the next starts from 3. A file already carrying its
                        ' target name counts as taken too. Only the same extension collides.
                        While File.Exists(NewFilePath)
                            FileNo = FileNo + 1
                            NewFileName1 = NewFileName & Format(FileNo, StrDup(NewFileKeta, "0"))
                            NewFilePath = CurrentProjectLibraryFolder & "/" & AlbumId & "/" & NewFileName1 & System.IO.Path.GetExtension(xmlnode.Attributes.GetNamedItem("Name").Value)
                        End While
                        ' Three nested stages: a failed main rename moves nothing; a failed thumb
                        ' rename undoes the main rename; a failed index or catalog update undoes
                        ' both renames. Each failure adds one to ErrorCount, and the loop goes on
                        ' to the next file.
                        Try
                            Rename(OldFileName, NewFilePath)
                            Try
                                ' The thumbnail path is the library path with "library" replaced
                                ' by "thumb", relying on the thumb tree mirroring the library
                                ' layout.
                                Rename(Replace(OldFileName, "library", "thumb"), Replace(NewFilePath, "library", "thumb"))
                                Try
                                    ' Index entries are keyed by the bare file name, so the old
                                    ' entry is deleted and the new one added, and only when the
                                    ' KeyWord attribute is non-empty.
                                    If Len(xmlnode.Attributes.GetNamedItem("KeyWord").Value) Then
                                        CoreModules.KeywordIndexCatalogDel(CurrentProjectIndexFolder, KeywordList, xmlnode.Attributes.GetNamedItem("KeyWord").Value, AlbumId, System.IO.Path.GetFileName(OldFileName))
                                        CoreModules.KeywordIndexCatalogAdd(CurrentProjectIndexFolder, KeywordList, xmlnode.Attributes.GetNamedItem("KeyWord").Value, AlbumId, System.IO.Path.GetFileName(NewFilePath))
                                    End If
                                    For Each xeChild In xmlnode.ChildNodes
                                        If xeChild.Name = "tag" Then
                                            ' The "{無し}" ("{none}") tag is not indexed, so it is
                                            ' skipped here.
                                            If Not xeChild.InnerText = "{無し}" Then
                                                CoreModules.TagIndexCatalogDel(CurrentProjectIndexFolder, TagList, xeChild.InnerText, AlbumId, System.IO.Path.GetFileName(OldFileName))
                                                CoreModules.TagIndexCatalogAdd(CurrentProjectIndexFolder, TagList, xeChild.InnerText, AlbumId, System.IO.Path.GetFileName(NewFilePath))
                                            End If
                                        End If
                                    Next
                                    ' Updated only in memory, and only after both renames and all
                                    ' index moves succeed, so a rolled-back file keeps its old
                                    ' Name in the catalog.
                                    xmlnode.Attributes.GetNamedItem("Name").Value = System.IO.Path.GetFileName(NewFilePath)
                                Catch ex As Exception
                                    Rename(NewFilePath, OldFileName)
                                    Rename(Replace(NewFilePath, "library", "thumb"), Replace(OldFileName, "library", "thumb"))
                                    ErrorCount = ErrorCount + 1
                                End Try
                            Catch ex As Exception
                                Rename(NewFilePath, OldFileName)
                                ErrorCount = ErrorCount + 1
                            End Try
                        Catch ex As Exception
                            ErrorCount = ErrorCount + 1
                        End Try
                    Next
                    ' Saved once after the loop, even when some files failed; those keep their old
                    ' names in the XML.
                    catalogxml.Save(CatalogFile)

                    frmSplash.Visible = False
                    Me.Activate()
                    frmSplash.Close()
                    frmSplash.Dispose()
                    frmSplash = Nothing
                    Processing = False
                    Me.Enabled = True
                    ' A nonzero count converts to True; the message reports how many files failed
                    ' and asks for a restart and a rerun.
                    If ErrorCount Then
                        MsgBox(ErrorCount & "個のファイルで、名称変更時にエラーが発生しました" & vbCrLf & "ソフトを再起動し、再実行して下さい", MsgBoxStyle.Critical, "ファイル名変更エラー")
                    End If
                    ' Re-runs the main display so the list shows the new file names.
                    cmdEXEC_Click(cmdEXEC, New System.EventArgs())
                Catch ex As Exception
                    ' Reached on failures outside the per-file handlers, such as the catalog
                    ' failing to load; the splash is removed if it exists, the form is re-enabled,
                    ' and the catalog is not saved.
                    If Not IsNothing(frmSplash) Then
                        frmSplash.Close()
                        frmSplash.Dispose()
                        frmSplash = Nothing
                    End If
                    Processing = False
                    Me.Enabled = True
                    MessageBox.Show(ex.Message)
                End Try

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' フィルタなしモード
    ''' </summary>
    Private Sub mnuFILTER_NONE_Click(ByVal sender As System.Object, ByVal eArgs As System.EventArgs) Handles mnuFILTER_NONE.Click
        ' Marks only the no-filter item, clears isFiltering and redisplays through cmdEXEC_Click.
        Try
            mnuFILTER_NONE.Checked = True
            mnuFILTER_SET1.Checked = False
            mnuFILTER_SET2.Checked = False
            mnuFILTER_SET3.Checked = False
            isFiltering = False
            cmdEXEC_Click(sender, New System.EventArgs())
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' フィルタモード1
    ''' </summary>
    Private Sub mnuFILTER_SET1_Click(ByVal sender As System.Object, ByVal eArgs As System.EventArgs) Handles mnuFILTER_SET1.Click
        ' Mode 1 uses a single criterion of type "all" whose value comes from FilterValueForm. The
        ' dialog is prefilled from the "Last Filter Value" config entry and writes it back on OK,
        ' so the next opening shows the last value used.
        Dim aryFin() As csCore.csFileInfo
        Dim frm As New FilterValueForm
        Dim uopt As csCore.UserOptionInfo
        Dim aryFD As List(Of csCore.dsMACriteria)
        Dim cr As dsMACriteria
        Dim ds As DispState
        Dim lng As List(Of csFileInfo)
        Dim flgadd As Boolean
        Dim mc As dsMACriteria
        Try

            frm.CurrentBmp = dsCurrentBmp
            frm.Value = CatalogModules.ReadConfig(CurrentProjectPath, "Last Filter Value")
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                CatalogModules.WriteConfig(CurrentProjectPath, "Last Filter Value", frm.Value)
                aryFD = New List(Of dsMACriteria)
                cr = New dsMACriteria
                cr.TypeName = "all"
                cr.Value = frm.Value
                ' The criterion is passed to SetCriteriaType before it joins the list, so
                ' isMatching below sees whatever that call sets on it.
                CoreModules.SetCriteriaType(cr)
                aryFD.Add(cr)
                If aryFD.Count Then
                    mnuFILTER_NONE.Checked = False
                    mnuFILTER_SET1.Checked = True
                    mnuFILTER_SET2.Checked = False
                    mnuFILTER_SET3.Checked = False
                    isFiltering = True
                    lng = New List(Of csFileInfo)
                    Cursor = Cursors.WaitCursor
                    Enabled = False
                    Processing = True

                    ' The filter always applies to the album stored in the AlbumFile state,
                    ' whatever is displayed now; the first criterion's value is used as the album
                    ' directory name.
                    ds = GetState(xbFindType.AlbumFile)

                    CurrentAlbumName = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, ds.cr(0).Value)
                    CurrentAlbumDirectoryName = ds.cr(0).Value
                    ' aryFin is read right after this call, so the album's files reach the loop
                    ' through that argument.
                    FindFile(xbFindType.AlbumFile, ds.cr, uopt, False, aryFin, False)
                    For Each fi As csFileInfo In aryFin
                        '条件が含まれているかの判定
                        flgadd = True
                        ' AND logic: a file is kept only if isMatching is True for every
                        ' criterion, and the loop stops at the first failure, so with three
                        ' criteria a file failing the second never tests the third.
                        For Each mc In aryFD
                            flgadd = CoreModules.isMatching(fi, mc)
                            If flgadd = False Then Exit For
                        Next

                        If flgadd Then
                            lng.Add(fi)
                        End If
                    Next
                    If lng.Count Then
                        ' The survivors are sorted with the default sort info, and DispFindFile's
                        ' return value becomes DisplayItemCount; an empty result clears the
                        ' display and sets the count to 0.
                        aryFin = SortModules.SortFileInfo(lng.ToArray, SortModules.GetDefaultSortInfo(True))
                        DisplayItemCount = DispFindFile(DisplayType, aryFin, uopt, False)

                    Else
                        DisplayItemCount = 0
                        ClearDisp()
                    End If

                    ' Resets the exec button to its "表示" (Display) caption and start icon.
                    cmdEXEC.Text = "表示"
                    cmdEXEC.ImageKey = "oparate-start"
                    SaveState(DisplayType, Nothing)
                    SetStatus("")
                    Processing = False
                    Enabled = True
                    Cursor = Cursors.Default
                    pnlVIEWBOARD.Refresh()
                    pnlOBJECT.Refresh()
                Else
                    mnuFILTER_NONE.Checked = True
                    mnuFILTER_SET1.Checked = False
                    mnuFILTER_SET2.Checked = False
                    mnuFILTER_SET3.Checked = False
                    isFiltering = False
                    cmdEXEC_Click(sender, New System.EventArgs())
                End If

            End If
        Catch ex As Exception
            ' On error the menu returns to no-filter mode and the busy state is undone before the
            ' message is shown.
            mnuFILTER_NONE.Checked = True
            mnuFILTER_SET1.Checked = False
            isFiltering = False
            Processing = False
            Enabled = True
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' FilterForm saves its result in the filter folder, and on OK the criteria are read back from
    ''' lastfilter.xif, so that file carries the filter from the dialog to this handler. An empty
    ''' criteria list falls back to no-filter mode and redisplays.
    ''' </summary>
    Private Sub mnuFILTER_SET2_Click(ByVal sender As System.Object, ByVal eArgs As System.EventArgs) Handles mnuFILTER_SET2.Click
        Dim aryFin() As csCore.csFileInfo
        Dim frm As New FilterForm
        Dim uopt As csCore.UserOptionInfo
        Dim aryFD As List(Of csCore.dsMACriteria)
        Dim ds As DispState
        Dim lng As List(Of csFileInfo)
        Dim flgadd As Boolean
        Dim mc As dsMACriteria
        Try
            frm.FilterPath = CurrentProjectFilterFolder
            frm.TagList = TagList
            frm.ExtList = ExtList
            frm.SizeList = SizeList
            frm.CurrentBmp = dsCurrentBmp
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                aryFD = CoreModules.GetFilterCatalog(CurrentProjectFilterFolder, "lastfilter.xif")
                If aryFD.Count Then
                    mnuFILTER_NONE.Checked = False
                    mnuFILTER_SET1.Checked = False
                    mnuFILTER_SET2.Checked = True
                    mnuFILTER_SET3.Checked = False
                    isFiltering = True
                    lng = New List(Of csFileInfo)
                    Cursor = Cursors.WaitCursor
                    Enabled = False
                    Processing = True

                    ds = GetState(xbFindType.AlbumFile)

                    CurrentAlbumName = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, ds.cr(0).Value)
                    CurrentAlbumDirectoryName = ds.cr(0).Value
                    FindFile(xbFindType.AlbumFile, ds.cr, uopt, False, aryFin, False)
                    For Each fi As csFileInfo In aryFin
                        '条件が含まれているかの判定
                        flgadd = True
                        ' Same AND rule as mode 1: the first criterion that fails drops the file.
                        For Each mc In aryFD
                            flgadd = CoreModules.isMatching(fi, mc)
                            If flgadd = False Then Exit For
                        Next
                        If flgadd Then
                            lng.Add(fi)
                        End If
                    Next
                    If lng.Count Then
                        aryFin = SortModules.SortFileInfo(lng.ToArray, SortModules.GetDefaultSortInfo(True))
                        DisplayItemCount = DispFindFile(DisplayType, aryFin, uopt, False)
                    Else
                        DisplayItemCount = 0
                        ClearDisp()
                    End If


                    cmdEXEC.Text = "表示"
                    cmdEXEC.ImageKey = "oparate-start"
                    SetStatus("")
                    SaveState(DisplayType, Nothing)

                    Processing = False
                    Enabled = True
                    Cursor = Cursors.Default
                    pnlVIEWBOARD.Refresh()
                    pnlOBJECT.Refresh()
                Else
                    mnuFILTER_NONE.Checked = True
                    mnuFILTER_SET1.Checked = False
                    mnuFILTER_SET2.Checked = False
                    mnuFILTER_SET3.Checked = False
                    isFiltering = False
                    cmdEXEC_Click(sender, New System.EventArgs())
                End If
            End If
        Catch ex As Exception
            ' Only the busy state is undone here; the menu checks and isFiltering keep whatever
            ' was set before the failure.
            Processing = False
            Enabled = True
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' フィルタモード3
    ''' </summary>
    Private Sub mnuFILTER_SET3_Click(ByVal sender As System.Object, ByVal eArgs As System.EventArgs) Handles mnuFILTER_SET3.Click
        ' Marks mode 3 and hands over to SelectFilterShow; isFiltering is left as it was, and
        ' exceptions are swallowed.
        Try
            mnuFILTER_NONE.Checked = False
            mnuFILTER_SET1.Checked = False
            mnuFILTER_SET2.Checked = False
            mnuFILTER_SET3.Checked = True
            SelectFilterShow()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the file info for the current DisplayType from the criteria in its saved state. It
    ''' returns an empty list when GetSearchFileInfo gives Nothing, and Nothing when an exception is
    ''' swallowed, since the function then ends without a Return.
    ''' </summary>
    Public Function GetCurrentFileInfo(Optional ByVal cr As List(Of dsMACriteria) = Nothing) As List(Of csFileInfo)
        Try
            Dim LF As New List(Of csFileInfo)
            Dim cs As DispState
            Dim s() As csFileInfo
            cs = GetState(DisplayType)
            s = GetSearchFileInfo(DisplayType, cs.cr, False)
            If Not IsNothing(s) Then
                LF.AddRange(s)
            End If
            Return LF
        Catch ex As Exception
        End Try
    End Function

End Class
