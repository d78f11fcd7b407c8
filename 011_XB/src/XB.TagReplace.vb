' Handles three tag context-menu commands, each acting on the dsCurrentBmp entry whose index is
' stored in ctmTAG.Tag: recomputing colour keys for a tag's images, replacing one tag with
' another, and deleting a tag. Each handler reads that entry's AlbumId (the tag ID) and visible
' name, asks for confirmation, then shows the wait cursor, disables the form and sets Processing
' until the work ends. The key update walks the tag's index file and loads each library's
' catalog.xif once into a hashtable shared across the loop. It writes averaged colour keys into
' those documents and saves every cached catalog at the end. Replace and delete change the files
' through TagReplace or TagDelete and write the tag list with ProjectEdit.WriteTagInfo. They then
' align the screen by relabelling the entry or selecting it for DeleteSelectedItemDim, before
' SaveState records the tag view.
Imports System.IO
Imports csCore
Imports csCore.Forms

Partial Public Class XB
    Inherits csXBForm

#Region "Definitions"

#End Region

    ''' <summary>
    ''' Recomputes the Key attribute of each catalog entry listed in the selected tag's index file,
    ''' then sets the tag's Count to the number of image files found; the key is the truncated
    ''' per-channel mean of nine sampled pixels, stored as "R,G,B".
    ''' </summary>
    Private Sub tsmTAG_SYSTEMKEY_UPD3_Click(sender As Object, e As EventArgs) Handles tsmTAG_SYSTEMKEY_UPD3.Click
        ' Without tags or loaded items there is nothing to act on; ctmTAG.Tag must hold a valid
        ' index into dsCurrentBmp.
        If TagList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub

        Dim CurrentTagName As String = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumId
        ' The tag ID is turned into its visible name and then into a TagList index, so an ID with
        ' no matching entry ends the command at the -1 check below.
        Dim CurrentTagVisibleName As String = GetTagName(CurrentTagName, TagList)
        Dim CurrentTagIndex As Integer = GetTagInfoIndex(CurrentTagVisibleName, TagList)

        If CurrentTagIndex = -1 Then Exit Sub

        ' DefaultButton2 makes Cancel the default button, so pressing Enter abandons the update.
        If MsgBox("選択されているタグ(" & CurrentTagVisibleName & ")のシステムキーを更新します。よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False : Processing = True

        ' The progress maximum is the tag's stored Count, which can differ from the number of
        ' files actually processed; Count is overwritten with the real number at the end.
        Dim TotalTagItemCount As String = CStr(TagList.Item(CurrentTagIndex).Count)
        frmSplash = New csCore.SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = CInt(TotalTagItemCount)
        frmSplash.Text = "システムキー更新中"
        frmSplash.Show(Me)

        ' Starts at 1 so it reads as the 1-based position of the file in progress; the final total
        ' is IndexCount - 1.
        Dim IndexCount As Integer = 1

        Dim IndexFilePath As String = CurrentProjectIndexFolder & "/tag/" & CurrentTagName & ".xif"
        Dim xmlTAGSetting As New Xml.XmlDocument
        Dim xmlLibSetting As Xml.XmlDocument
        ' Caches one catalog XmlDocument per library ID, so each catalog.xif is read once however
        ' many of the tag's files it holds, and all edits build up in memory until the save loop.
        Dim htLibSetting As New Hashtable
        xmlLibSetting = New Xml.XmlDocument
        Try
            xmlTAGSetting.Load(IndexFilePath)
            ' Holds the library ID of the previous file node, not a file name; when consecutive
            ' nodes share a library the cached document is reused without another lookup.
            Dim LibSetFileName As String = ""

            Dim nxndTAGMain As Xml.XmlNode
            Dim nxndLibSet As Xml.XmlNode
            Dim LibrarySettingFileName As String = ""
            Dim CurrentLibraryId As String = ""
            Dim OpenSourceFilePath As String
            ' Only "file" children of root are processed; any other node is skipped.
            For Each nxndTAGMain In xmlTAGSetting.Item("root")
                If nxndTAGMain.Name = "file" Then
                    CurrentLibraryId = nxndTAGMain.Attributes.GetNamedItem("AlbumID").Value
                    If LibSetFileName <> CurrentLibraryId Then
                        If Not htLibSetting.ContainsKey(CurrentLibraryId) Then
                            LibrarySettingFileName = CurrentProjectLibraryFolder & "/" & CurrentLibraryId & "/catalog.xif"
                            xmlLibSetting = New Xml.XmlDocument
                            xmlLibSetting.Load(LibrarySettingFileName)
                        Else
                            xmlLibSetting = CType(htLibSetting.Item(CurrentLibraryId), Xml.XmlDocument)
                        End If
                    Else
                        xmlLibSetting = CType(htLibSetting.Item(CurrentLibraryId), Xml.XmlDocument)
                    End If

                    For Each nxndLibSet In xmlLibSetting.Item("root")
                        ' Catalog entries are matched by their Name attribute against the tag
                        ' node's FileName, and only the first match is processed.
                        If nxndLibSet.Attributes.GetNamedItem("Name").Value = nxndTAGMain.Attributes.GetNamedItem("FileName").Value Then
                            '画像ファイルのオープン-----------------------------------------------------------------------
                            OpenSourceFilePath = CurrentProjectLibraryFolder & "/" & CurrentLibraryId & "/" & nxndTAGMain.Attributes.GetNamedItem("FileName").Value
                            ' A missing image file leaves that entry's key unchanged and advances
                            ' neither IndexCount nor the progress bar, so it is left out of the
                            ' new Count.
                            If File.Exists(OpenSourceFilePath) = False Then
                                Exit For
                            End If

                            ' DoEvents lets the splash repaint while this long loop runs on the UI
                            ' thread.
                            Application.DoEvents()
                            frmSplash.PerformStep()
                            frmSplash.Msg = "システムキーを更新しています( " & CStr(IndexCount) & " / " & TotalTagItemCount & " )"

                            Dim bmp As System.Drawing.Bitmap
                            Dim fs As FileStream = Nothing

                            Try
                                fs = New FileStream(OpenSourceFilePath, FileMode.Open, FileAccess.Read)
                                bmp = System.Drawing.Image.FromStream(fs, True, True)

                                ' Truncated half-width and half-height give the centre and the
                                ' quadrant centres; for a 100x80 image these are 50 and 40, and
                                ' the nine samples are (0,0), (0,79), (25,20), (25,60), (50,40),
                                ' (75,20), (75,60), (99,0) and (99,79).
                                Dim bmpWidth4 As Integer = CInt(Fix(bmp.Width / 2))
                                Dim bmpHeight8 As Integer = CInt(Fix(bmp.Height / 2))

                                ' CInt on the first term makes the whole chain add as Integer
                                ' rather than Byte; nine channel values total at most 2295.
                                Dim MaxR As Integer =
                                CInt(bmp.GetPixel(0, 0).R) +
                                bmp.GetPixel(0, bmp.Height - 1).R +
                                bmp.GetPixel(CInt(Fix(bmpWidth4 / 2)), CInt(Fix(bmpHeight8 / 2))).R +
                                bmp.GetPixel(CInt(Fix(bmpWidth4 / 2)), CInt(bmpHeight8 + Fix(bmpHeight8 / 2))).R +
                                bmp.GetPixel(bmpWidth4, bmpHeight8).R +
                                bmp.GetPixel(CInt(bmpWidth4 + Fix(bmpWidth4 / 2)), CInt(Fix(bmpHeight8 / 2))).R +
                                bmp.GetPixel(CInt(bmpWidth4 + Fix(bmpWidth4 / 2)), CInt(bmpHeight8 + Fix(bmpHeight8 / 2))).R +
                                bmp.GetPixel(bmp.Width - 1, 0).R +
                                bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).R
                                Dim MaxG As Integer =
                                CInt(bmp.GetPixel(0, 0).G) +
                                bmp.GetPixel(0, bmp.Height - 1).G +
                                bmp.GetPixel(CInt(Fix(bmpWidth4 / 2)), CInt(Fix(bmpHeight8 / 2))).G +
                                bmp.GetPixel(CInt(Fix(bmpWidth4 / 2)), CInt(bmpHeight8 + Fix(bmpHeight8 / 2))).G +
                                bmp.GetPixel(bmpWidth4, bmpHeight8).G +
                                bmp.GetPixel(CInt(bmpWidth4 + Fix(bmpWidth4 / 2)), CInt(Fix(bmpHeight8 / 2))).G +
                                bmp.GetPixel(CInt(bmpWidth4 + Fix(bmpWidth4 / 2)), CInt(bmpHeight8 + Fix(bmpHeight8 / 2))).G +
                                bmp.GetPixel(bmp.Width - 1, 0).G +
                                bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).G
                                Dim MaxB As Integer =
                                CInt(bmp.GetPixel(0, 0).B) +
                                bmp.GetPixel(0, bmp.Height - 1).B +
                                bmp.GetPixel(CInt(Fix(bmpWidth4 / 2)), CInt(Fix(bmpHeight8 / 2))).B +
                                bmp.GetPixel(CInt(Fix(bmpWidth4 / 2)), CInt(bmpHeight8 + Fix(bmpHeight8 / 2))).B +
                                bmp.GetPixel(bmpWidth4, bmpHeight8).B +
                                bmp.GetPixel(CInt(bmpWidth4 + Fix(bmpWidth4 / 2)), CInt(Fix(bmpHeight8 / 2))).B +
                                bmp.GetPixel(CInt(bmpWidth4 + Fix(bmpWidth4 / 2)), CInt(bmpHeight8 + Fix(bmpHeight8 / 2))).B +
                                bmp.GetPixel(bmp.Width - 1, 0).B +
                                bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).B

                                ' Fix truncates each mean, so a red sum of 2000 gives 2000 / 9 =
                                ' 222.2, stored as 222.
                                MaxR = CInt(Fix(MaxR / 9))
                                MaxG = CInt(Fix(MaxG / 9))
                                MaxB = CInt(Fix(MaxB / 9))
                                ' Only the in-memory catalog document changes here; files are
                                ' written in the save loop after every node is processed.
                                nxndLibSet.Attributes.GetNamedItem("Key").Value = CStr(MaxR) & "," & CStr(MaxG) & "," & CStr(MaxB)
                            Catch ex As Exception
                            End Try
                            ' Runs whether or not sampling succeeded, and IndexCount still
                            ' advances, so a file that fails to decode is still counted.
                            ImageClose(bmp)
                            If fs IsNot Nothing Then fs.Close()
                            IndexCount += 1
                            Exit For
                        End If
                    Next
                    ' After each file node the current catalog is stored, or stored again, under
                    ' its library ID, so the hashtable ends up holding every catalog touched.
                    If LibSetFileName <> CurrentLibraryId Then
                        LibSetFileName = CurrentLibraryId
                        If Not htLibSetting.ContainsKey(CurrentLibraryId) Then
                            htLibSetting.Add(CurrentLibraryId, xmlLibSetting)
                        Else
                            htLibSetting.Item(CurrentLibraryId) = xmlLibSetting
                        End If
                    Else
                        htLibSetting.Item(CurrentLibraryId) = xmlLibSetting
                    End If
                End If
            Next
            ' Every cached catalog is saved, including those with no changed key; an exception
            ' earlier in the loop skips this save and goes to the outer Catch.
            If htLibSetting.Count <> 0 Then
                Dim LibName As String
                For Each LibName In htLibSetting.Keys
                    LibrarySettingFileName = CurrentProjectLibraryFolder & "/" & LibName & "/catalog.xif"
                    xmlLibSetting = CType(htLibSetting.Item(LibName), Xml.XmlDocument)
                    xmlLibSetting.Save(LibrarySettingFileName)
                Next
            End If
            ' TagInfo is copied to a local, changed and written back, the pattern needed when
            ' TagInfo is a value type.
            Dim uTagInfo As TagInfo = TagList.Item(CurrentTagIndex)
            uTagInfo.Count = IndexCount - 1
            TagList.Item(CurrentTagIndex) = uTagInfo
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Finally closes the splash on success and on failure; the main form is re-enabled
            ' after the Try in both cases.
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
        End Try

        Me.Cursor = Cursors.Default
        Me.Enabled = True : Processing = False
        ' Returns focus to the main form once the splash it owned is gone.
        Me.Activate()
        pnlVIEWBOARD.Refresh()


    End Sub


    ''' <summary>
    ''' Replaces the selected tag with one picked in TagReplaceForm, updates files and the tag list,
    ''' then fixes the displayed entry for the old tag depending on whether the target tag already
    ''' existed and is already on screen.
    ''' </summary>
    Private Sub tsmTAG_REPLACE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTAG_REPLACE.Click
        If TagList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub
        Dim CurrentTagName As String = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumId
        Dim CurrentTagVisibleName As String = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumName
        Dim frmTRF As New TagReplaceForm
        Dim ChangeTag As Boolean
        Dim NewTagName As String
        Dim NewTagID As String
        Dim NewTagIsEmpty As Boolean
        ' The dialog receives the tag list to choose from and the old tag's visible name.
        frmTRF.TagList = Me.TagList
        frmTRF.OldTagName = CurrentTagVisibleName
        If frmTRF.ShowDialog() = Windows.Forms.DialogResult.OK Then
            NewTagName = frmTRF.TagName
            frmTRF.Dispose()
            frmTRF = Nothing
            ' Cancelling here exits before the form is disabled, so nothing has to be restored.
            If MsgBox("タグ【" & CurrentTagVisibleName & "】を【" & NewTagName & "】に置換します" & vbNewLine & "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

            Dim i As Integer

            ChangeTag = False

            '移動先のタグはない
            If GetTagInfoIndex(NewTagName, Me.TagList) = -1 Then
                NewTagIsEmpty = True
            Else
                NewTagIsEmpty = False
            End If
            Me.Cursor = Cursors.WaitCursor
            Processing = True
            Me.Enabled = False
            Try
                TagReplace(CurrentProjectLibraryFolder, CurrentProjectIndexFolder, CurrentTagName, CurrentTagVisibleName, NewTagName, TagList)
                ProjectEdit.WriteTagInfo(CurrentProjectDataFolder, TagList)

                ' All selection is cleared so that only the entry picked below is removed by
                ' DeleteSelectedItemDim.
                SelectedItem.Clear()
                SelectedItemCount = 0
                For i = 0 To dsCurrentBmp.Count - 1
                    dsCurrentBmp(i).Checked = False
                Next

                '表示モードがリストorタイルの場合
                If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                    '関連付けられているListView上のアイテムを非選択状態にする
                    For i = 0 To lsvMAIN.Items.Count - 1
                        lsvMAIN.Items(i).Checked = False
                        lsvMAIN.Items(i).Selected = False
                    Next
                End If


                ' The target's ID is read after TagReplace, from the current TagList.
                NewTagID = GetTagID(Me.TagList, NewTagName)


                ' Target tag did not exist before: the first entry showing the old tag is
                ' relabelled in place with the new ID and name, and nothing is removed.
                If NewTagIsEmpty Then
                    For i = 0 To dsCurrentBmp.Count - 1
                        If dsCurrentBmp(i).FileInfo.AlbumId = CurrentTagName Then
                            dsCurrentBmp(i).FileInfo.AlbumId = NewTagID
                            dsCurrentBmp(i).FileInfo.AlbumName = NewTagName
                            dsCurrentBmp(i).Text = NewTagName
                            Exit For
                        End If
                    Next
                Else
                    '移動先のタグがある場合

                    For i = 0 To dsCurrentBmp.Count - 1
                        ' Target tag existed: check whether an entry for it is already displayed.
                        If dsCurrentBmp(i).FileInfo.AlbumId = NewTagID Then
                            ChangeTag = True
                            Exit For
                        End If
                    Next

                    ' Target already on screen: the old tag's entry is selected and removed,
                    ' leaving the existing target entry.
                    If ChangeTag Then
                        For i = 0 To dsCurrentBmp.Count - 1
                            If dsCurrentBmp(i).FileInfo.AlbumId = CurrentTagName Then
                                ' SelectedItem is keyed by the dsCurrentBmp index; the matching
                                ' ListView item is found by comparing its DimIndex with i, not by
                                ' its position.
                                SelectedItem.Add(i, dsCurrentBmp(i).FileInfo) '選択アイテム一覧に追加
                                SelectedItemCount = 1   '選択数を1設定
                                dsCurrentBmp(i).Checked = True '選択した

                                '表示モードがリストorタイルの場合
                                If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                                    '関連付けられているListView上のアイテムを選択状態にする
                                    For j As Integer = 0 To lsvMAIN.Items.Count - 1
                                        If CType(lsvMAIN.Items(j), Forms.csListViewItem).DimIndex = i Then
                                            lsvMAIN.Items(j).Checked = True
                                            lsvMAIN.Items(j).Selected = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                Exit For
                            End If
                        Next
                        DeleteSelectedItemDim(False)
                    Else
                        ' Target exists but is not displayed: it is marked LibraryVisible and the
                        ' old entry is retargeted to it.
                        Dim tidx As Integer = GetTagInfoIndex(NewTagName, TagList)
                        If tidx <> -1 Then
                            Dim tinfo As TagInfo = TagList.Item(tidx)
                            tinfo.LibraryVisible = True
                            TagList.Item(tidx) = tinfo

                            For i = 0 To dsCurrentBmp.Count - 1
                                If dsCurrentBmp(i).FileInfo.AlbumId = CurrentTagName Then
                                    dsCurrentBmp(i).FileInfo.AlbumId = NewTagID
                                    dsCurrentBmp(i).FileInfo.AlbumName = NewTagName


                                    dsCurrentBmp(i).Text = NewTagName

                                    ' Len serves as a truth value: a non-empty KeyPicture path is
                                    ' split at its last directory separator, e.g. "lib\A\k.jpg"
                                    ' gives FolderPath "lib\A" and FileName "k.jpg".
                                    If Len(tinfo.KeyPicture) Then
                                        dsCurrentBmp(i).FileInfo.FolderPath = Mid(tinfo.KeyPicture, 1, InStrRev(tinfo.KeyPicture, IO.Path.DirectorySeparatorChar) - 1)
                                        dsCurrentBmp(i).FileInfo.FileName = Mid(tinfo.KeyPicture, InStrRev(tinfo.KeyPicture, IO.Path.DirectorySeparatorChar) + 1)
                                    End If

                                    ' Releases the entry's source and thumbnail bitmaps, which
                                    ' were made from the old tag's picture.
                                    ImageClose(dsCurrentBmp(i).SourceBmp)
                                    ImageClose(dsCurrentBmp(i).ThumbBmp)
                                    Exit For
                                End If
                            Next

                        Else
                            ' If the target name has no TagList index, the old entry is removed
                            ' just as in the on-screen case.
                            For i = 0 To dsCurrentBmp.Count - 1
                                If dsCurrentBmp(i).FileInfo.AlbumId = CurrentTagName Then
                                    SelectedItem.Add(i, dsCurrentBmp(i).FileInfo) '選択アイテム一覧に追加
                                    SelectedItemCount = 1   '選択数を1設定
                                    dsCurrentBmp(i).Checked = True '選択した

                                    '表示モードがリストorタイルの場合
                                    If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                                        '関連付けられているListView上のアイテムを選択状態にする
                                        For j As Integer = 0 To lsvMAIN.Items.Count - 1
                                            If CType(lsvMAIN.Items(j), Forms.csListViewItem).DimIndex = i Then
                                                lsvMAIN.Items(j).Checked = True
                                                lsvMAIN.Items(j).Selected = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    Exit For
                                End If
                            Next
                            DeleteSelectedItemDim(False)
                        End If
                    End If
                End If


                ' Records the view state for the tag find type, whichever branch ran.
                SaveState(xbFindType.Tag, Nothing)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            Me.Cursor = Cursors.Default
            Me.Enabled = True : Processing = False
            pnlVIEWBOARD.Refresh()
        Else
            ' A cancelled dialog only needs disposing; no data was touched.
            frmTRF.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected tag through TagDelete, writes the tag list, then selects the first
    ''' displayed entry with the deleted tag's ID and removes it from the view.
    ''' </summary>
    Private Sub tsmTAG_REMOVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTAG_REMOVE.Click
        If TagList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub
        Dim CurrentTagName As String = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumId
        Dim CurrentTagVisibleName As String = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumName
        If MsgBox("タグ【" & CurrentTagVisibleName & "】を削除します" & vbNewLine & "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Processing = True
        Me.Enabled = False

        Try
            ' Files and TagList are changed first, so WriteTagInfo persists the list without the
            ' deleted tag.
            TagDelete(CurrentProjectLibraryFolder, CurrentProjectIndexFolder, CurrentTagName, CurrentTagVisibleName, TagList)


            ProjectEdit.WriteTagInfo(CurrentProjectDataFolder, TagList)

            Dim i As Integer
            ' All selection is cleared so that DeleteSelectedItemDim removes only the entry
            ' selected below.
            SelectedItem.Clear()
            SelectedItemCount = 0
            For i = 0 To dsCurrentBmp.Count - 1
                dsCurrentBmp(i).Checked = False
            Next

            '表示モードがリストorタイルの場合
            If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                '関連付けられているListView上のアイテムを非選択状態にする
                For i = 0 To lsvMAIN.Items.Count - 1
                    lsvMAIN.Items(i).Checked = False
                    lsvMAIN.Items(i).Selected = False
                Next
            End If


            ' Only the first entry with the deleted ID is selected, which is why SelectedItemCount
            ' is set to exactly 1.
            For i = 0 To dsCurrentBmp.Count - 1
                If dsCurrentBmp(i).FileInfo.AlbumId = CurrentTagName Then
                    SelectedItem.Add(i, dsCurrentBmp(i).FileInfo) '選択アイテム一覧に追加
                    SelectedItemCount = 1   '選択数を1設定
                    dsCurrentBmp(i).Checked = True '選択した

                    '表示モードがリストorタイルの場合
                    If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                        '関連付けられているListView上のアイテムを選択状態にする
                        For j As Integer = 0 To lsvMAIN.Items.Count - 1
                            If CType(lsvMAIN.Items(j), Forms.csListViewItem).DimIndex = i Then
                                lsvMAIN.Items(j).Checked = True
                                lsvMAIN.Items(j).Selected = True
                                Exit For
                            End If
                        Next
                    End If
                    Exit For
                End If
            Next

            ' Removes the single selected entry from the display, after which SaveState records
            ' the tag view.
            DeleteSelectedItemDim(False)
            SaveState(xbFindType.Tag, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Runs after the Catch, so the cursor, Enabled and Processing are restored even when
        ' deletion throws.
        Me.Cursor = Cursors.Default
        Me.Enabled = True : Processing = False
        pnlVIEWBOARD.Refresh()
    End Sub


End Class
