' Event handlers for the catalog form: they route list-view clicks to the picture-panel handlers,
' float or dock the library panel, and build tag filters from two list boxes. They also search for
' duplicate or similar pictures and set the key picture of an album, tag, queue or keyword.
' Selection state lives in SelectedItem and dsCurrentBmp, and search results come back through
' FindFile and AllItemCount. Results are shown through DispFindFile. Per-view display state is
' kept in hasDispState and read through GetState.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports csCore
Imports csCore.Lib.Arc
Imports csCore.CoreModules
Imports csCore.FileModules
Imports csCore.Lib.Windows

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    Private Sub lsvMAIN_DoubleClick(sender As Object, e As System.EventArgs) Handles lsvMAIN.DoubleClick
        ' The first selected row is cast to the form's list item so its DimIndex can address the
        ' matching dsCurrentBmp entry. The entry is checked before the double-click handler runs,
        ' so that handler sees it as selected.
        With CType(lsvMAIN.SelectedItems(0), csCore.Forms.csListViewItem)
            dsCurrentBmp(.DimIndex).Checked = True
            PCL_MouseDoubleClick(.DimIndex, Nothing)
        End With
    End Sub

    Private Sub lsvMAIN_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lsvMAIN.ItemSelectionChanged
        ' Selection changes are forwarded only while the list view has focus and ExitEvents is
        ' off. Selection set from code elsewhere therefore does not re-enter PCL_MouseClick.
        If Me.ActiveControl IsNot lsvMAIN Then Exit Sub
        If ExitEvents Then Exit Sub
        PCL_MouseClick(e.Item, Nothing)
    End Sub

    Private Sub myListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvMAIN.ColumnClick

    End Sub

    Private Sub trvLIBRARY_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles trvLIBRARY.MouseMove
        SplitPanelDispose()
    End Sub

    Private Sub lsvMAIN_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lsvMAIN.MouseMove
        SplitPanelDispose()
    End Sub

    Private Sub tsbFILESELECTALL_Click(sender As System.Object, e As System.EventArgs) Handles tsbFILESELECTALL.Click
        SelectedItemAllSet()
    End Sub

    Private Sub tsbFILESELECTCLR_Click(sender As System.Object, e As System.EventArgs) Handles tsbFILESELECTCLR.Click
        SelectedItemReset(True, True)
    End Sub

    Private Sub tsbTREEVISIBLE_ButtonClick(sender As System.Object, e As System.EventArgs) Handles tsbTREEVISIBLE.ButtonClick
        ChangeLibraryViewVisible()
    End Sub

    Private Sub tsbTREE_FLOAT_Click(sender As System.Object, e As System.EventArgs) Handles tsbTREE_FLOAT.Click
        ' The Checked state decides the direction: unchecked means float the library panel into a
        ' tool window, checked means dock it back.
        If Not tsbTREE_FLOAT.Checked Then
            tsbTREE_FLOAT.Checked = True
            ' The view-mode buttons are disabled while floating, because LibraryViewDispSet only
            ' applies to the docked layout.
            tsbTREEVISIBLE.Enabled = False
            tsbTREEVISIBLE_1.Enabled = False
            tsbTREEVISIBLE_2.Enabled = False
            tsbTREEVISIBLE_3.Enabled = False
            pnlMAIN.Visible = True

            ' pnlTOOL is moved to column 0 and spans both columns, and column 0 is collapsed to
            ' width 0, so the toolbar fills the row the library panel leaves.
            Dim pos As New TableLayoutPanelCellPosition
            pos = TableLayoutPanel3.GetCellPosition(pnlTOOL)
            pos.Column = 0
            TableLayoutPanel3.SetCellPosition(pnlTOOL, pos)
            Dim sp As Integer = TableLayoutPanel3.GetColumnSpan(pnlTOOL)
            TableLayoutPanel3.SetColumnSpan(pnlTOOL, 2)
            TableLayoutPanel3.ColumnStyles(0).Width = 0

            With pnlMAIN
                ' pnlMAIN must leave the table before it is added to the new form, since a control
                ' has only one parent.
                TableLayoutPanel3.Controls.Remove(pnlMAIN)
                .Width = LeftContainerWidth
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left
                ToolForm_Library = New Form
                ToolForm_Library.Width = LeftContainerWidth
                ToolForm_Library.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
                ToolForm_Library.Controls.Add(pnlMAIN)
                ToolForm_Library.AutoScroll = True
                ' Show(Me) makes the tool window owned by this form, so it stays above it and
                ' closes with it.
                ToolForm_Library.Show(Me)
            End With
        Else
            tsbTREE_FLOAT.Checked = False
            tsbTREEVISIBLE.Enabled = True
            tsbTREEVISIBLE_1.Enabled = True
            tsbTREEVISIBLE_2.Enabled = True
            tsbTREEVISIBLE_3.Enabled = True
            ' The panel is moved back only if the tool window still holds it. When the tool
            ' window's close handler has already re-docked it, this branch only re-enables the
            ' buttons and disposes the form.
            If ToolForm_Library.Controls.Contains(pnlMAIN) Then
                ToolForm_Library.Controls.Remove(pnlMAIN)
                TableLayoutPanel3.Controls.Add(pnlMAIN)
                LibraryViewDispSet(LibraryViewVisibleType)
            End If
            ToolForm_Library.Dispose()

            ToolForm_Library = Nothing
            Me.Activate()
        End If

    End Sub

    Private Sub ToolForm_Library_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles ToolForm_Library.FormClosing
        ' The floated panel is the tool window's only control, so index 0 is pnlMAIN.
        Dim pnl As Panel = ToolForm_Library.Controls(0)
        ToolForm_Library.Controls.Remove(pnl)
        TableLayoutPanel3.Controls.Add(pnl)
        LibraryViewDispSet(LibraryViewVisibleType)
        ' The panel is re-docked before PerformClick. The toggle's else branch then finds the tool
        ' window empty, skips a second move, and only restores the buttons and disposes the
        ' window.
        tsbTREE_FLOAT.PerformClick()
    End Sub

    Private Sub tsbTREEVISIBLE_1_Click(sender As System.Object, e As System.EventArgs) Handles tsbTREEVISIBLE_1.Click
        LibraryViewDispSet(csCore.xbLibraryViewVisibleType.Show_1)
    End Sub

    Private Sub tsbTREEVISIBLE_2_Click(sender As System.Object, e As System.EventArgs) Handles tsbTREEVISIBLE_2.Click
        LibraryViewDispSet(csCore.xbLibraryViewVisibleType.Show_2)
    End Sub

    Private Sub tsbTREEVISIBLE_3_Click(sender As System.Object, e As System.EventArgs) Handles tsbTREEVISIBLE_3.Click
        LibraryViewDispSet(csCore.xbLibraryViewVisibleType.Hidden)
    End Sub

    Private Sub tsbDETAILDISP_ButtonClick(sender As System.Object, e As System.EventArgs) Handles tsbDETAILDISP.ButtonClick
        ChangeFileInfoViewVisible()
    End Sub

    Private Sub tsbDETAILDISP_1_Click(sender As System.Object, e As System.EventArgs) Handles tsbDETAILDISP_1.Click
        FileInfoViewDispSet(csCore.xbFileInfoViewVisibleType.Show_1)
    End Sub

    Private Sub tsbDETAILDISP_2_Click(sender As System.Object, e As System.EventArgs) Handles tsbDETAILDISP_2.Click
        FileInfoViewDispSet(csCore.xbFileInfoViewVisibleType.Show_2)
    End Sub

    Private Sub tsbDETAILDISP_3_Click(sender As System.Object, e As System.EventArgs) Handles tsbDETAILDISP_3.Click
        FileInfoViewDispSet(csCore.xbFileInfoViewVisibleType.Hidden)
    End Sub

    Private Sub cmdTAG_LIST_CLEAR_Click(sender As System.Object, e As System.EventArgs) Handles cmdTAG_LIST_CLEAR.Click
        ' Clearing the tag filter disables the run button, removes both tag search states, clears
        ' the picture board, and refills ListBox2 with every tag of the current project.
        cmdEXEC.Enabled = False
        cmdEXEC.Text = ""
        cmdEXEC.ImageKey = ""
        DeleteState(xbFindType.TagListFile)
        DeleteState(xbFindType.TagList)
        ClearDisp()
        pnlVIEWBOARD.Refresh()

        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        SetTagInfoByListBox(CurrentProjectDataFolder, ListBox2)

    End Sub

    Private Sub ListBox1_Click(sender As Object, e As System.EventArgs) Handles ListBox1.Click
        If IsNothing(ListBox1.SelectedItem) Then Exit Sub
        ' ListBox1 holds the chosen tags; removing one re-runs SetListBox, which recomputes which
        ' tags remain available in ListBox2.
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        SetListBox()

        ' With no tags chosen, the run button and tag display states are cleared the same way as
        ' the clear button does; otherwise the run button is re-armed.
        If ListBox1.Items.Count = 0 Then
            cmdEXEC.Enabled = False
            cmdEXEC.Text = ""
            cmdEXEC.ImageKey = ""
            DeleteState(xbFindType.TagListFile)
            DeleteState(xbFindType.TagList)
            ClearDisp()
            pnlVIEWBOARD.Refresh()
        Else
            cmdEXEC.Enabled = True
            cmdEXEC.Text = "表示"
            cmdEXEC.ImageKey = "oparate-start"
        End If

    End Sub

    Private Sub ListBox2_Click(sender As Object, e As System.EventArgs) Handles ListBox2.Click
        If IsNothing(ListBox2.SelectedItem) Then Exit Sub
        Dim it As String = CType(ListBox2.SelectedItem, String)

        ' ListBox2 entries read "name(count)". Cutting before the last "(" keeps any parenthesis
        ' inside the tag name itself, for example "sky(12)" gives InStrRev 4 and Mid length 3, so
        ' "sky".
        it = Mid(it, 1, InStrRev(it, "(") - 1)

        ListBox1.Items.Add(it)

        ' The chosen tag moves from ListBox2 to ListBox1. SetListBox then narrows ListBox2 to tags
        ' that co-occur with the full chosen set.
        ListBox2.Items.Remove(ListBox2.SelectedItem)
        SetListBox()

        cmdEXEC.Enabled = True
        cmdEXEC.Text = "表示"
        cmdEXEC.ImageKey = "oparate-start"

    End Sub
    ''' <summary>
    ''' Rebuilds ListBox2 from the tags chosen in ListBox1, showing a wait cursor for the duration.
    ''' </summary>
    Private Sub SetListBox()
        Me.Cursor = Cursors.WaitCursor

        ' An empty choice resets ListBox2 to the project's full tag list instead of searching.
        If ListBox1.Items.Count = 0 Then
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            SetTagInfoByListBox(CurrentProjectDataFolder, ListBox2)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim ml As Integer = 0
        Dim mv(0) As dsMACriteria
        ' One criterion is built per chosen tag with Mark "=". The array grows by one slot per
        ' pass, so two chosen tags give mv(0) and mv(1). Each criterion carries both the tag name
        ' and its ID looked up in TagList.
        For i As Integer = 0 To ListBox1.Items.Count - 1
            ReDim Preserve mv(ml)
            mv(ml).TypeName = "tag"
            mv(ml).Value = ListBox1.Items(i)
            mv(ml).Mark = "="
            mv(ml).sOption1 = CoreModules.GetTagID(TagList, mv(ml).Value)
            ml += 1
        Next

        Dim tgi() As csCore.TagInfo
        tgi = SearchFileTag(mv)


        ' Sort settings are shared members of clsArraySort and are set before Sort. Tags are
        ' ordered by Count descending, then TagName ascending, so the most frequent co-occurring
        ' tags list first.
        If Not IsNothing(tgi) Then
            Dim clsSort As csCore.clsArraySort
            clsSort = New csCore.clsArraySort
            csCore.clsArraySort.Member1 = "Count"
            csCore.clsArraySort.Asc1 = False
            csCore.clsArraySort.Member2 = "TagName"
            csCore.clsArraySort.Asc2 = True


            Call clsSort.Sort(tgi)
            clsSort = Nothing
            ListBox2.Items.Clear()
            For Each t As csCore.TagInfo In tgi
                ' Entries are written as "name(count)", the format ListBox2_Click parses back.
                ListBox2.Items.Add(t.TagName & "(" & t.Count & ")")
            Next
        Else
            ListBox2.Items.Clear()
        End If
        cmdEXEC.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Searches the library once per distinct hash among the selected files and shows every group
    ''' found in a single combined result.
    ''' </summary>
    Private Sub tsmPICTURE_FINDDUPLICATIONFILE_Click(sender As System.Object, e As System.EventArgs) Handles tsmPICTURE_FINDDUPLICATIONFILE.Click
        Dim htDuplicate As New Hashtable
        Dim htHash As New Hashtable

        Dim mc(0) As dsMACriteria

        Dim htFFI As csFileInfo
        Dim pc As Integer
        Dim ffi() As csFileInfo

        Dim fArray() As csFileInfo
        Dim itemCount As Integer = 0
        For Each i As Integer In SelectedItem.Keys
            htFFI = SelectedItem.Item(i)

            ' Any selected file without a hash aborts the whole search with a message, even if
            ' earlier files were already searched.
            If Len(htFFI.Hash) = 0 Then
                MsgBox("選択ファイル【" & htFFI.FileName & "】のハッシュが生成されていない為、検索が実行できません。" & vbCrLf & _
                       "「ファイル情報の更新」コマンドを実行してください")
                Exit Sub
            End If

            ' htHash remembers hashes already searched, so selected files sharing a hash cause
            ' only one FindFile call.
            If htHash.ContainsKey(htFFI.Hash) Then Continue For
            htHash.Add(htFFI.Hash, Nothing)

            ' The single criterion in mc is reused for each search; only its Value changes.
            mc(0).TypeName = "hash"
            mc(0).Value = htFFI.Hash
            mc(0).Mark = "="

            ffi = Nothing
            If FindFile(xbFindType.FindFile, mc, Nothing, False, ffi, False) Then

                ' A group is kept only when AllItemCount exceeds 1 after the search. Its size is
                ' added to itemCount and its result array is stored under the selected item's key.
                If AllItemCount > 1 Then
                    itemCount += AllItemCount
                    htDuplicate.Add(i, ffi)
                End If
            End If
        Next

        If htDuplicate.Keys.Count = 0 Then
            MsgBox("重複画像はありません")
            Exit Sub
        End If

        ' The groups are concatenated into fArray. Each group after the first is copied at one
        ' past the current upper bound. With groups of 3 and then 2 files, fArray grows to 4
        ' elements with files at 0–2, then to 7 with the second group at 4–5.
        ReDim fArray(0)
        For Each i As Integer In htDuplicate.Keys
            ffi = htDuplicate.Item(i)

            pc = UBound(fArray)

            If pc = 0 Then
                ReDim Preserve fArray(UBound(fArray) + UBound(ffi) + 1)
            Else
                ReDim Preserve fArray(UBound(fArray) + UBound(ffi) + 1 + 1)
            End If

            If pc = 0 Then
                Array.Copy(ffi, 0, fArray, 0, ffi.Length)
            Else
                Array.Copy(ffi, 0, fArray, pc + 1, ffi.Length)
            End If
        Next
        ' AllItemCount is overwritten with the summed group sizes before display, replacing the
        ' value left by the last FindFile call.
        AllItemCount = itemCount
        DisplayItemCount = DispFindFile(xbFindType.FindFile, fArray, Nothing, False)

    End Sub

    ''' <summary>
    ''' Finds pictures similar to the first selected file, using a criterion chosen in the option
    ''' dialog plus an image comparison.
    ''' </summary>
    Private Sub tsmPICTURE_FINDSIMILARFILE_Click(sender As System.Object, e As System.EventArgs) Handles tsmPICTURE_FINDSIMILARFILE.Click
        Dim ffof As New FindSimilarFileOption
        ffof.CurrentProjectDataFolder = CurrentProjectDataFolder
        ' Cancelling the dialog disposes it and stops; the dialog's values are read before it is
        ' disposed further down.
        If ffof.ShowDialog() = DialogResult.Cancel Then
            ffof.Dispose()
            Exit Sub
        End If

        Dim htSimilar As New Hashtable
        Dim mcc(1) As dsMACriteria

        mcc(0).TypeName = ffof.MACriteria(0).TypeName
        mcc(0).Value = ffof.MACriteria(0).Value
        mcc(0).Mark = ffof.MACriteria(0).Mark

        Dim htFFI As csFileInfo
        Dim pc As Integer
        Dim ffi() As csFileInfo
        htFFI = SelectedItem.Item(SelectedItem.Keys(0))

        mcc(1).TypeName = "image"
        mcc(1).Value = htFFI.Hash
        mcc(1).Mark = "="
        ' range and errorrange from the dialog are passed as the image criterion's numeric
        ' options.
        mcc(1).nOption1 = ffof.range
        mcc(1).nOption2 = ffof.errorrange
        ffof.Dispose()
        ffof = Nothing

        Dim fs As FileStream

        ' The picture is loaded through a read-only stream that is closed once the image is
        ' created. The image itself stays in the criterion until the Finally block releases it.
        fs = New FileStream(htFFI.FolderPath & "/" & htFFI.FileName, FileMode.Open, FileAccess.Read)
        mcc(1).Image = System.Drawing.Image.FromStream(fs)
        fs.Close()


        Dim fArray() As csFileInfo
        Dim itemCount As Integer = 0

        fArray = Nothing
        Try
            If FindFile(xbFindType.FindFile, mcc, Nothing, False, fArray, False) Then
                If AllItemCount > 1 Then
                    itemCount += AllItemCount
                    ' pc is not assigned before this point, so htSimilar holds at most one entry,
                    ' keyed by pc's default of 0.
                    htSimilar.Add(pc, fArray)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' On an exception the message is shown and the method exits; the Finally block still
            ' runs first.
            Exit Sub
        Finally
            ' The image is released here even when FindFile throws.
            ImageClose(mcc(1).Image)
        End Try

        If htSimilar.Count = 0 Then
            MsgBox("類似画像はありません")
            Exit Sub
        End If


        ' The merge mirrors the duplicate search. With one entry, fArray is resized to ffi.Length
        ' + 1 and filled from index 0.
        ReDim fArray(0)

        For Each pc In htSimilar.Keys
            ffi = htSimilar.Item(pc)
            Dim bb As Integer = UBound(fArray)
            If bb = 0 Then
                ReDim Preserve fArray(UBound(fArray) + UBound(ffi) + 1)
            Else
                ReDim Preserve fArray(UBound(fArray) + UBound(ffi) + 1 + 1)
            End If

            If bb = 0 Then
                Array.Copy(ffi, 0, fArray, 0, ffi.Length)
            Else
                Array.Copy(ffi, 0, fArray, bb + 1, ffi.Length)
            End If
        Next

        AllItemCount = itemCount
        DisplayItemCount = DispFindFile(xbFindType.FindFile, fArray, Nothing, False)
        ' The status text is cleared after the results are displayed.
        SetStatus("")

    End Sub

    Private Sub tsbSLIDE_START_Click(sender As Object, e As System.EventArgs) Handles tsbSLIDE_START.Click
        OpenSlideForm()
    End Sub

    Private Sub tsbEDIT_PICTURE_Click(sender As System.Object, e As System.EventArgs) Handles tsbEDIT_PICTURE.Click
        OpenEditerForm()
    End Sub

    Private Sub tsmiJACKETSET_Click(sender As Object, e As System.EventArgs) Handles tsmiJACKETSET.Click
        '選択数確認
        If Me.SelectedItemCount <> 1 Then
            MsgBox("画像は１つのみ指定してください")
            Exit Sub
        End If
        ' The single selected item's key indexes dsCurrentBmp.
        Dim ckey As Integer = CType(SelectedItem.Keys(0), Integer)

        Dim i, j As Integer
        Dim fi As csFileInfo
        Dim fs As FileStream

        ' Only the branch matching DisplayType runs, and each exits after its first match. Each
        ' branch stores the new key picture on the owning record, copying the element out and
        ' writing it back. It then replaces the thumbnail shown for that record in the parent
        ' view's display state.
        If Me.DisplayType = xbFindType.AlbumFile AndAlso Me.AlbumList.Count <> 0 Then
            For i = 0 To AlbumList.Count - 1
                If AlbumList(i).DirectoryName = dsCurrentBmp(ckey).FileInfo.AlbumId Then
                    Dim ab As csCore.AlbumInfo
                    ab = AlbumList(i)
                    ' Albums store only the file name as key picture; the tag, queue and keyword
                    ' branches store folder path plus file name.
                    ab.KeyPicture = dsCurrentBmp(ckey).FileInfo.FileName
                    AlbumList(i) = ab

                    Dim disp As DispState
                    disp = CType(hasDispState(xbFindType.Album), DispState)

                    For j = 0 To disp.Bmp.Count - 1
                        If disp.Bmp(j).FileInfo.AlbumId = dsCurrentBmp(ckey).FileInfo.AlbumId Then
                            Dim b As csCore.BitmapInfo
                            b = disp.Bmp(j)
                            ' The old thumbnail image is released before it is replaced.
                            Call ImageClose(b.SourceBmp)
                            fi = dsCurrentBmp(ckey).FileInfo
                            ' The thumbnail path is the picture path with every "library" replaced
                            ' by "thumb". ThumbSize is reset to 0 after the new image is loaded.
                            fs = New FileStream(Replace(fi.FolderPath & "/" & fi.FileName, "library", "thumb"), FileMode.Open, FileAccess.Read)
                            disp.Bmp(j).SourceBmp = Image.FromStream(fs)
                            fs.Close()
                            disp.Bmp(j).ThumbSize = 0
                            Exit For
                        End If
                    Next

                    ' The modified display state is written back to hasDispState for the album
                    ' view.
                    hasDispState(xbFindType.Album) = disp
                    Exit Sub
                End If
            Next
        End If

        If Me.DisplayType = xbFindType.TagFile Then
            Dim setTagInfo As DispState
            setTagInfo = GetState(xbFindType.TagFile)

            For i = 0 To TagList.Count - 1
                ' For a tag file view, the first criterion's Value is the tag name used to find
                ' the TagList entry.
                If TagList(i).TagName = setTagInfo.cr(0).Value Then
                    Dim t As csCore.TagInfo
                    t = TagList(i)
                    t.KeyPicture = dsCurrentBmp(ckey).FileInfo.FolderPath & "/" & dsCurrentBmp(ckey).FileInfo.FileName
                    TagList(i) = t

                    Dim disp As DispState
                    disp = GetState(xbFindType.Tag)

                    For j = 0 To disp.Bmp.Count - 1
                        ' In the tag view, each thumbnail's AlbumId field holds the tag ID, so it
                        ' is matched against TagID.
                        If disp.Bmp(j).FileInfo.AlbumId = t.TagID Then
                            Dim b As csCore.BitmapInfo
                            b = disp.Bmp(j)
                            Call ImageClose(b.SourceBmp)
                            fi = dsCurrentBmp(ckey).FileInfo
                            fs = New FileStream(Replace(fi.FolderPath & "/" & fi.FileName, "library", "thumb"), FileMode.Open, FileAccess.Read)
                            disp.Bmp(j).SourceBmp = Image.FromStream(fs)
                            fs.Close()
                            disp.Bmp(j).ThumbSize = 0
                            Exit For
                        End If
                    Next

                    hasDispState(xbFindType.Tag) = disp

                    Exit Sub
                End If
            Next

        End If

        If DisplayType = xbFindType.QueueFile Then
            Dim setMiniAlbumInfo As DispState
            setMiniAlbumInfo = GetState(xbFindType.QueueFile)


            For i = 0 To QueueList.Count - 1
                ' For a queue file view, the first criterion's Value is compared with QueueID.
                If QueueList(i).QueueID = setMiniAlbumInfo.cr(0).Value Then
                    Dim qi As csCore.QueueInfo
                    qi = QueueList(i)
                    qi.KeyPicture = dsCurrentBmp(ckey).FileInfo.FolderPath & "/" & dsCurrentBmp(ckey).FileInfo.FileName
                    QueueList(i) = qi

                    Dim disp As DispState
                    disp = GetState(xbFindType.Queue)

                    For j = 0 To disp.Bmp.Count - 1
                        If disp.Bmp(j).FileInfo.AlbumId = qi.QueueID Then
                            Dim b As csCore.BitmapInfo
                            b = disp.Bmp(j)
                            Call ImageClose(b.SourceBmp)
                            fi = dsCurrentBmp(ckey).FileInfo
                            fs = New FileStream(Replace(fi.FolderPath & "/" & fi.FileName, "library", "thumb"), FileMode.Open, FileAccess.Read)
                            disp.Bmp(j).SourceBmp = Image.FromStream(fs)
                            fs.Close()
                            disp.Bmp(j).ThumbSize = 0
                            Exit For
                        End If
                    Next

                    hasDispState(xbFindType.Queue) = disp

                    Exit Sub
                End If
            Next

        End If

        If DisplayType = xbFindType.KeywordFile Then
            Dim setKeywordInfo As DispState
            setKeywordInfo = GetState(xbFindType.KeywordFile)

            ' For a keyword file view, thumbnails in the keyword view are matched on AlbumName
            ' against the keyword value.
            If KeywordList.Count <> 0 Then
                For i = 0 To KeywordList.Count - 1
                    If KeywordList(i).Value = setKeywordInfo.cr(0).Value Then
                        Dim ki As csCore.KeywordInfo
                        ki = KeywordList(i)
                        ki.KeyPicture = dsCurrentBmp(ckey).FileInfo.FolderPath & "/" & dsCurrentBmp(ckey).FileInfo.FileName
                        KeywordList(i) = ki

                        Dim disp As DispState
                        disp = GetState(xbFindType.Keyword)

                        For j = 0 To disp.Bmp.Count - 1
                            If disp.Bmp(j).FileInfo.AlbumName = ki.Value Then
                                Dim b As csCore.BitmapInfo
                                b = disp.Bmp(j)
                                Call ImageClose(b.SourceBmp)
                                fi = dsCurrentBmp(ckey).FileInfo
                                fs = New FileStream(Replace(fi.FolderPath & "/" & fi.FileName, "library", "thumb"), FileMode.Open, FileAccess.Read)
                                disp.Bmp(j).SourceBmp = Image.FromStream(fs)
                                fs.Close()
                                disp.Bmp(j).ThumbSize = 0
                                Exit For
                            End If
                        Next

                        hasDispState(xbFindType.Keyword) = disp

                        Exit Sub
                    End If
                Next
            End If

        End If
    End Sub


    Private Sub cmdMACONFIG_Click(sender As Object, e As System.EventArgs) Handles cmdMACONFIG.Click
        ' Layout is suspended so the tree resize and the visibility changes are applied in one
        ' pass.
        tapMINIALBUM.SuspendLayout()
        Dim v As Boolean
        ' The folder-create button's visibility serves as the toggle state. Showing the edit
        ' buttons narrows the tree by the config button's width plus 6 pixels; hiding them
        ' restores the full width.
        If Not cmdMAFOLDERCRT.Visible Then
            v = True
            trvMINIALBUM.Size = New Size(tapMINIALBUM.Width - cmdMACONFIG.Width - 6, trvMINIALBUM.Height)
        Else
            v = False
            trvMINIALBUM.Size = New Size(tapMINIALBUM.Width, trvMINIALBUM.Height)
        End If
        cmdMASETTING.Visible = v
        cmdMAFOLDERCRT.Visible = v
        cmdMAMINIALBUMCRT.Visible = v
        cmdMAMINIALBUMUPD.Visible = v
        cmdMAMINIALBUMCOPY.Visible = v
        cmdMAMINIALBUMDEL.Visible = v
        cmdMAMOVEUP.Visible = v
        cmdMAMOVEUP2.Visible = v
        cmdMAMOVEUP3.Visible = v
        cmdMAMOVEDOWN.Visible = v
        cmdMAMOVEDOWN2.Visible = v
        cmdMAMOVEDOWN3.Visible = v
        tapMINIALBUM.ResumeLayout()
    End Sub

    Private Sub cmdMASETTING_Click(sender As Object, e As System.EventArgs) Handles cmdMASETTING.Click
        ' The current mini album is written before the settings dialog opens, so the dialog works
        ' on saved data.
        WriteMiniAlbumInfo()
        Dim ms As New MiniAlbumSettingForm
        ms.MAFolderPath = CurrentProjectMaFolder
        ms.CurrentMiniAlbumFileName = CurrentMiniAlbumFileName
        ms.MAList = MAList

        If ms.ShowDialog = DialogResult.OK Then

            ' On OK, the edited list and current file name are taken back, written to the
            ' project's mini-album folder, and reloaded. The root node is then expanded.
            MAList = ms.MAList
            CurrentMiniAlbumFileName = ms.CurrentMiniAlbumFileName

            csCore.ProjectEdit.WriteMiniAlbumListInfo(CurrentProjectMaFolder, MAList)
            LoadMiniAlbumInfo(True)

            With trvMINIALBUM
                .Nodes(0).Expand()
            End With

        End If

    End Sub

    Private Sub tsbSELECTOPTION_ButtonClick(sender As Object, e As System.EventArgs) Handles tsbSELECTOPTION.ButtonClick
        ChangeSelectOption()
    End Sub

    Private Sub tsbSELECTOPTION_1_Click(sender As System.Object, e As System.EventArgs) Handles tsbSELECTOPTION_1.Click
        FileSelectOptionSet("1")
    End Sub

    Private Sub tsbSELECTOPTION_2_Click(sender As System.Object, e As System.EventArgs) Handles tsbSELECTOPTION_2.Click
        FileSelectOptionSet("2")
    End Sub
    ''' <summary>
    ''' Changing the selection mode clears the current selection, since single and multi selection
    ''' keep different sets.
    ''' </summary>
    Private Sub FileSelectOptionSet(ByVal value As String)
        FileSelectOption = value

        SelectedItemReset(True, True)

        ' Values other than "1" and "2" still clear the selection and are saved, but leave the
        ' button icon unchanged.
        Select Case FileSelectOption
            Case "1"
                tsbSELECTOPTION.ImageKey = "single-picture-select"
            Case "2"
                tsbSELECTOPTION.ImageKey = "multi-picture-select"
        End Select

        ' The choice is saved to the system config so it persists across sessions.
        WriteConfig("SystemSetting.cfg", "File Select Option", value)
    End Sub



    Private Sub tsmALBUM_OPEN_Click(sender As Object, e As System.EventArgs) Handles tsmALBUM_OPEN.Click
        Dim albumid As String
        ' The context menu's Tag holds the dsCurrentBmp index of the album item it was opened on.
        ' That item's AlbumId is opened, using LoadAsync to pick the loading mode.
        albumid = Me.dsCurrentBmp(CInt(Me.ctmALBUM.Tag)).FileInfo.AlbumId

        Me.DispAlbumFile(albumid, Me.LoadAsync)
    End Sub
End Class
