' Edits the tags of the selected images and keeps three things in step: each image's csFileInfo
' tag list, the project-wide TagList with a per-tag Count, and the stored data (XB file info or
' link-hash files, the index catalog, and the tag info file written by WriteTagInfo). A "{無し}"
' entry marks an image with no tags and has its own Count in TagList, so adding or removing tags
' moves counts between it and real tags. A single selection is edited through the checked list
' lstDISPFILETAG and cmdDISPFILEEXEC_Click. A multiple selection shows only the tags all images
' share (MultiTagGet), gets one tag added through MultiTagSet or AddTagForKeyMap, and loses one
' through DelTagForKeyMap. Every editing loop reads SelectedItem, builds a new Hashtable of
' changed csFileInfo values under the same keys, and swaps it in after the loop.
Imports System.Xml
Imports csCore
Imports csCore.Arc
Imports csCore.CoreModules
Imports csCore.Forms
Imports csCore.Images
Imports csCore.PRTLib
Imports csView
Imports System.IO
Partial Public Class XB
    Inherits csXBForm



    ''' <summary>
    ''' For each selected image, moves the TagList counts first, then registers NewTag in the index
    ''' catalog, then updates the image's own tag list. Example: an image tagged only {無し}, with C
    ''' not yet in TagList, gets {無し} -1 and TagAdd(C), and its first entry is renamed to C. An
    ''' image already tagged A and B, given A, keeps its counts and tags unchanged.
    ''' </summary>
    Private Sub AddTagForKeyMap(ByVal NewTag As String)
        Dim i, j As Integer
        ' Changed items are gathered here because setting a Hashtable value while enumerating its
        ' Keys would make the enumerator throw; SelectedItem is replaced after the loop.
        Dim ChangeInfo As Hashtable = New Hashtable

        For Each p As Object In SelectedItem.Keys

            Dim fi As csFileInfo = SelectedItem(p)
            ' fi.Tag(0) needs a non-empty tag list, which DeleteTagForKeyMap keeps by adding {無し}
            ' when the last tag goes. The image stops being untagged, so the {無し} total drops by
            ' one.
            If fi.Tag(0).TagName = "{無し}" Then
                For i = 0 To TagList.Count - 1
                    If TagList(i).TagName = "{無し}" Then
                        Dim pkjow As TagInfo = TagList(i)
                        ' Count is changed on a copy and stored back into the list, which is what
                        ' updates the list entry when TagInfo is a value type.
                        pkjow.Count -= 1
                        TagList(i) = pkjow
                        Exit For
                    End If
                Next
            End If
            Dim TagLinkFlg As Boolean = False
            Dim TagInfo As TagInfo
            For Each TagInfo In fi.Tag
                If TagInfo.TagName = NewTag Then
                    TagLinkFlg = True
                    Exit For
                End If
            Next
            ' HasTag keeps whether the image already carried NewTag, because TagLinkFlg is then
            ' reused to mean "NewTag was found in TagList".
            Dim HasTag As Boolean = TagLinkFlg
            If TagLinkFlg = True Then
            Else
                For j = 0 To TagList.Count - 1


                    If TagList(j).TagName = NewTag Then
                        Dim pkjow As TagInfo = TagList(j)
                        pkjow.Count += 1
                        TagList(j) = pkjow
                        TagLinkFlg = True
                        Exit For
                    End If
                Next

            End If
            ' Reached only when the image lacked NewTag and TagList has no entry for it, so TagAdd
            ' creates the entry.
            If TagLinkFlg = False Then
                Call TagAdd(NewTag)

            End If

            ' Runs even when the image already had NewTag.
            Call TagIndexCatalogAdd(CurrentProjectIndexFolder, TagList, NewTag, fi, Nothing)

            With fi.Tag

                Dim TagInfo2 As TagInfo = fi.Tag(0)
                ' A lone {無し} entry is overwritten in place; otherwise NewTag is appended, unless
                ' the image already has it.
                If TagInfo2.TagName = "{無し}" Then
                    Dim vfm As TagInfo = fi.Tag(0)
                    vfm.TagName = NewTag
                    fi.Tag(0) = vfm
                ElseIf HasTag = False Then
                    Dim vfm As TagInfo = New TagInfo
                    vfm.TagName = NewTag
                    fi.Tag.Add(vfm)
                End If

            End With

            ' Keys of SelectedItem are used as Integer indexes into dsCurrentBmp, and the edited
            ' info is stored back there as well.
            dsCurrentBmp.Item(CType(p, Integer)).FileInfo = fi
            ChangeInfo.Add(p, fi)
            Select Case fi.InfoType
                Case csFileInfoType.XBFile
                    ' Only NewTag is added to the file, so an image keeps the tags that the list,
                    ' showing only the tags shared by a multiple selection, leaves out.
                    Call WriteFileInfoTagAdd(CurrentProjectLibraryFolder & "/" & fi.AlbumId, fi.FileName, NewTag)
                Case csFileInfoType.WinFile
                    ' Windows files get the whole tag list taken from lstDISPFILETAG, not NewTag
                    ' alone as XB files do.
                    Call WriteLinkHashFileTag(CurrentProjectLinkFolder, fi.Hash, lstDISPFILETAG)
            End Select
        Next
        SelectedItem = ChangeInfo
        Call WriteTagInfo(CurrentProjectDataFolder, TagList)

        ' The status text names the tag if the tag box has text, otherwise the keyword if that box
        ' has text, otherwise it gives a generic update message; in each case it states the
        ' selection count.
        If Len(cobDISPFILETAG.Text) <> 0 Then
            tslSTATUS.Text = SelectedItemCount & "枚の画像にタグ：【" & cobDISPFILETAG.Text & "】を設定しました"
        ElseIf Len(cobDISPFILEKEYWORD.Text) <> 0 Then
            tslSTATUS.Text = SelectedItemCount & "枚の画像にキーワード：【" & cobDISPFILEKEYWORD.Text & "】を設定しました"
        Else
            tslSTATUS.Text = SelectedItemCount & "枚の画像の情報を更新しました"
        End If
        Me.Refresh()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Exits without change for an empty tag or one not shown in lstDISPFILETAG, then removes the
    ''' tag from every selected image and rebuilds the panel from the updated SelectedItem.
    ''' </summary>
    Public Sub DelTagForKeyMap(ByVal DelTag As String)

        Dim TagIndex As Integer

        If Len(DelTag) = 0 Then Exit Sub
        If lstDISPFILETAG.Items.Contains(DelTag) = False Then Exit Sub

        TagIndex = lstDISPFILETAG.Items.IndexOf(DelTag)
        ' lstDISPFILETAG_ItemCheck ignores changes unless the list is the active control, so the
        ' buttons are enabled directly below.
        lstDISPFILETAG.SetItemChecked(TagIndex, False)
        lstDISPFILETAG.Sorted = True

        cmdDISPFILEEXEC.Enabled = True
        cmdDISPFILEBACK.Enabled = True

        Call DeleteTagForKeyMap(DelTag)
        ' MultiTagGet shows only the tags still shared by all the selected images, while
        ' LoadDispFileInfo shows the single image's own info.
        If SelectedItemCount > 1 Then
            Call MultiTagGet()
        Else
            Call LoadDispFileInfo(SelectedItem(SelectedItem.Keys(0)))
        End If

        cobDISPFILETAG.Text = ""

    End Sub

    ''' <summary>
    ''' Per selected image: lowers DelTag's TagList count and removes its catalog entry, removes the
    ''' tag from the image, falls back to {無し} when no tag is left, then writes the tags to the
    ''' image's file.
    ''' </summary>
    Private Sub DeleteTagForKeyMap(ByVal DelTag As String)
        Dim i, j As Integer
        Dim fi As csFileInfo
        Dim TagLinkFlg As Boolean
        Dim ChangeInfo As Hashtable = New Hashtable

        Dim KeyText As Object
        For Each KeyText In SelectedItem.Keys
            fi = SelectedItem(KeyText)
            TagLinkFlg = False
            ' Only the first TagList entry named DelTag is counted down, and the catalog call is
            ' made once per image.
            For i = 0 To TagList.Count - 1
                If TagList(i).TagName = DelTag Then
                    Dim uyvm As TagInfo = TagList(i)
                    uyvm.Count -= 1
                    TagList(i) = uyvm
                    Call TagIndexCatalogDel(CurrentProjectIndexFolder, TagList, DelTag, fi, Nothing)
                    TagLinkFlg = True
                    Exit For
                End If
            Next
            TagLinkFlg = False
            ' Only the first matching entry is removed; Exit For also keeps the loop from indexing
            ' past the shortened list.
            For i = 0 To fi.Tag.Count - 1
                If fi.Tag(i).TagName = DelTag Then
                    fi.Tag.Remove(fi.Tag(i))
                    TagLinkFlg = True
                    Exit For
                End If
            Next
            'タグが一つもない場合に{無し}を追加する
            If fi.Tag.Count = 0 Then
                Dim abc As New TagInfo
                abc.TagName = "{無し}"
                fi.Tag.Add(abc)
            End If
            ' Whenever the image's first tag is {無し}, for example right after its last real tag
            ' was removed, the {無し} total gains one.
            If fi.Tag(0).TagName = "{無し}" Then
                For j = 0 To TagList.Count - 1
                    If TagList(j).TagName = "{無し}" Then
                        Dim fgw As TagInfo = TagList(j)
                        fgw.Count += 1
                        TagList(j) = fgw
                        Exit For
                    End If
                Next
            End If
            dsCurrentBmp(KeyText).FileInfo = fi
            ChangeInfo.Add(KeyText, fi)
            ' The file path is built from the library folder and the image's AlbumId.
            Call WriteFileInfoTag(CurrentProjectLibraryFolder & "/" & fi.AlbumId, fi.FileName)
        Next
        SelectedItem = ChangeInfo
        Call WriteTagInfo(CurrentProjectDataFolder, TagList)
        tslSTATUS.Text = SelectedItemCount & "枚の画像からタグ：【" & DelTag & "】を削除しました"
        Me.Refresh()
        pnlVIEWBOARD.Refresh()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, and e.NewValue is the state about to be
    ''' applied. Only an uncheck made while the list has focus enables apply and revert; checking an
    ''' item enables nothing here.
    ''' </summary>
    Private Sub lstDISPFILETAG_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstDISPFILETAG.ItemCheck
        If sender IsNot Me.ActiveControl Then Exit Sub
        If e.NewValue = CheckState.Unchecked Then
            cmdDISPFILEEXEC.Enabled = True
            cmdDISPFILEBACK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter either sets the keyword on all selected images or, for one image, runs the same apply
    ''' step as the button. Other keys pass through untouched.
    ''' </summary>
    Private Sub cobDISPFILEKEYWORD_KeyDown(sender As Object, e As KeyEventArgs) Handles cobDISPFILEKEYWORD.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        cmdDISPFILEEXEC.Enabled = True
        cmdDISPFILEBACK.Enabled = True
        If SelectedItemCount > 1 Then
            Call MultiKeyWordSet()
        Else
            cmdDISPFILEEXEC_Click(cmdDISPFILEEXEC, Nothing)
        End If
        ' As in cobDISPFILETAG_KeyDown: no second form KeyDown under Mono.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Applies the edited tags and keyword to a single image: first the image's previously stored
    ''' tags are counted down, then every checked item is counted up. Afterwards the tags are
    ''' written and read back into SelectedItem. A multiple selection goes to MultiTagDel instead.
    ''' </summary>
    Private Sub cmdDISPFILEEXEC_Click(sender As Object, e As EventArgs) Handles cmdDISPFILEEXEC.Click
        Dim i, j, k As Integer
        Dim CheckedTag As List(Of TagInfo)
        Dim DispFileInfo As csFileInfo

        Dim TagLinkFlg As Boolean
        Dim ChangeInfo As Hashtable
        Dim CheckedTagString As String
        Dim DispFileInfo2 As csFileInfo
        If SelectedItemCount = 1 Then
            Me.Cursor = Cursors.WaitCursor

            If Len(cobDISPFILETAG.Text) <> 0 Then
                tslSTATUS.Text = SelectedItemCount & "枚の画像にタグ：【" & cobDISPFILETAG.Text & "】を設定しています"
            ElseIf Len(cobDISPFILEKEYWORD.Text) <> 0 Then
                tslSTATUS.Text = SelectedItemCount & "枚の画像にキーワード：【" & cobDISPFILEKEYWORD.Text & "】を設定しています"
            Else
                tslSTATUS.Text = SelectedItemCount & "枚の画像の情報を更新しています"
            End If

            Me.Refresh()

            ' With exactly one selected item, the first key is that image.
            DispFileInfo = SelectedItem(SelectedItem.Keys(0))
            Select Case DispFileInfo.InfoType
                Case csFileInfoType.XBFile
                    Call WriteFileInfoForForm(DispFolderPath, DispFileName)
                Case csFileInfoType.WinFile
                    Call WriteLinkFileInfoForForm(CurrentProjectLinkFolder, DispFileInfo.Hash, DispFileInfo)
            End Select

            Select Case DispFileInfo.InfoType
                Case csFileInfoType.XBFile
                    CheckedTag = GetFileTag(DispFolderPath, DispFileName, Nothing)
                Case csFileInfoType.WinFile
                    CheckedTag = GetLinkHashFileTag(CurrentProjectLinkFolder, DispFileInfo.Hash, DispFileInfo.State, Nothing)
            End Select


            ' Stored tags lose one count on every TagList entry with the same name before the
            ' checked ones gain one, so a kept tag nets zero. Example: stored A and B, checked A
            ' and C, gives A 0, B -1, C +1 (or TagAdd). An untagged image's stored {無し} is counted
            ' down the same way.
            If CheckedTag.Count <> 0 Then
                For j = 0 To CheckedTag.Count - 1
                    For k = 0 To TagList.Count - 1
                        'タグのカウントを減らす
                        If CheckedTag(j).TagName = TagList(k).TagName Then
                            Dim vplop As TagInfo = TagList(k)
                            vplop.Count -= 1
                            TagList(k) = vplop
                            Call TagIndexCatalogDel(CurrentProjectIndexFolder, TagList, vplop.TagName, DispFileInfo, Nothing)
                        End If
                    Next
                Next
            End If

            ' No checked item means the image is left untagged, so {無し} gains one instead.
            If lstDISPFILETAG.CheckedItems.Count = 0 Then
                For j = 0 To TagList.Count - 1
                    If TagList(j).TagName = "{無し}" Then
                        Dim vplop As TagInfo = TagList(j)
                        vplop.Count += 1
                        TagList(j) = vplop
                        Exit For
                    End If
                Next
            Else

                For Each CheckedTagString In lstDISPFILETAG.CheckedItems
                    TagLinkFlg = False
                    For j = 0 To TagList.Count - 1
                        If TagList(j).TagName = CheckedTagString Then
                            Dim vplop As TagInfo = TagList(j)
                            vplop.Count += 1
                            TagList(j) = vplop
                            TagLinkFlg = True
                            Exit For
                        End If
                    Next
                    If TagLinkFlg = False Then
                        Call TagAdd(CheckedTagString)
                    End If
                    ' Each checked tag is added to the catalog after its TagList entry exists,
                    ' since TagAdd may have just created it.
                    Call TagIndexCatalogAdd(CurrentProjectIndexFolder, TagList, CheckedTagString, DispFileInfo, Nothing)
                Next
            End If




            ' The XB path uses DispFolderPath and DispFileName, the displayed file, rather than
            ' the item's own folder fields.
            Select Case DispFileInfo.InfoType
                Case csFileInfoType.XBFile
                    Call WriteFileInfoTag(DispFolderPath, DispFileName)
                Case csFileInfoType.WinFile
                    Call WriteLinkHashFileTag(CurrentProjectLinkFolder, DispFileInfo.Hash, lstDISPFILETAG)
            End Select

            Call WriteTagInfo(CurrentProjectDataFolder, TagList)

            Call WriteKeywordInfo(CurrentProjectDataFolder, KeywordList)

            ' Tags are read back from storage rather than taken from the list, so SelectedItem and
            ' dsCurrentBmp reflect what was written.
            ChangeInfo = New Hashtable
            For Each i In SelectedItem.Keys

                DispFileInfo2 = SelectedItem(i)
                Select Case DispFileInfo2.InfoType
                    Case csFileInfoType.XBFile
                        DispFileInfo2.Tag = GetFileTag(DispFolderPath, DispFileName, Nothing)
                    Case csFileInfoType.WinFile
                        DispFileInfo2.Tag = GetLinkHashFileTag(CurrentProjectLinkFolder, DispFileInfo2.Hash, DispFileInfo2.State, Nothing)
                End Select

                ' The keyword is taken as the combo box text, so empty text sets an empty keyword.
                DispFileInfo2.KeyWord = cobDISPFILEKEYWORD.Text
                dsCurrentBmp.Item(i).FileInfo = DispFileInfo2
                ChangeInfo.Add(i, DispFileInfo2)
            Next
            SelectedItem = ChangeInfo

            If Len(cobDISPFILETAG.Text) <> 0 Then
                tslSTATUS.Text = SelectedItemCount & "枚の画像にタグ：【" & cobDISPFILETAG.Text & "】を設定しました"
            ElseIf Len(cobDISPFILEKEYWORD.Text) <> 0 Then
                tslSTATUS.Text = SelectedItemCount & "枚の画像にキーワード：【" & cobDISPFILEKEYWORD.Text & "】を設定しました"
            Else
                tslSTATUS.Text = SelectedItemCount & "枚の画像の情報を更新しました"
            End If

            Me.Refresh()

            Me.Cursor = Cursors.Default

            ' Reloads the panel from the refreshed info.
            Call LoadDispFileInfo(SelectedItem(SelectedItem.Keys(0)))

        Else
            Call MultiTagDel()
        End If

        ' Both paths end with nothing pending, so apply and revert are disabled.
        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False

    End Sub
    ''' <summary>
    ''' Counts how many selected images carry each tag, skipping {無し}, and lists as checked only
    ''' tags whose count equals SelectedItemCount. It then refills the tag combo box and disables
    ''' apply and revert, since the shown state matches storage.
    ''' </summary>
    Private Sub MultiTagGet()
        Dim Temp As Object
        Dim TempHash As Hashtable = New Hashtable
        Dim i As Integer
        Dim TempFileInfo As csFileInfo

        For Each Temp In SelectedItem.Keys
            TempFileInfo = SelectedItem(Temp)

            If TempFileInfo.Tag.Count <> 0 Then
                For i = 0 To TempFileInfo.Tag.Count - 1
                    If TempFileInfo.Tag(i).TagName = "{無し}" Then Continue For
                    If TempHash.ContainsKey(TempFileInfo.Tag(i).TagName) = False Then
                        TempHash.Add(TempFileInfo.Tag(i).TagName, 1)
                    Else
                        ' Val turns the stored count back into a number before adding one.
                        TempHash(TempFileInfo.Tag(i).TagName) = Val(TempHash(TempFileInfo.Tag(i).TagName)) + 1
                    End If
                Next

            End If
        Next

        lstDISPFILETAG.Items.Clear()
        If TempHash.Keys.Count <> 0 Then
            For i = 0 To TempHash.Keys.Count - 1
                ' Example: three images, A on all three, B on two: A gets 3 and is listed, B gets
                ' 2 and is left out. List order follows the Hashtable's enumeration order, which
                ' is unspecified.
                If SelectedItemCount = TempHash(TempHash.Keys(i)) Then
                    lstDISPFILETAG.Items.Add(TempHash.Keys(i), True)
                End If
            Next
        End If
        ' The blank first entry lets the box show no tag.
        cobDISPFILETAG.Items.Clear()
        cobDISPFILETAG.Items.Add("")

        Dim TagStr As ArrayList = New ArrayList
        For Each TempTagInfo As TagInfo In TagList
            ' Only tags that are in use, not {無し} and marked ListVisible are offered, in sorted
            ' order.
            If TempTagInfo.Count > 0 Then
                If TempTagInfo.TagName = "{無し}" Then Continue For
                If TempTagInfo.ListVisible = True Then
                    TagStr.Add(TempTagInfo.TagName)
                End If
            End If
        Next

        Dim TagArray As Array = TagStr.ToArray
        Array.Sort(TagArray)
        cobDISPFILETAG.Items.AddRange(TagArray)

        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False

    End Sub
    ''' <summary>
    ''' Adds NewTag to every selected image. An image that already had NewTag is counted down before
    ''' the shared count-up, so it nets zero. XB file and catalog edits are gathered in two
    ''' path-keyed XmlDocument tables and saved once per path after the loop.
    ''' </summary>
    Private Sub MultiTagSet(ByVal NewTag As String)
        Dim TaskTag As Integer
        Dim TagLinkFlg As Boolean
        Dim i, j As Integer
        Me.Cursor = Cursors.WaitCursor
        tslSTATUS.Text = SelectedItemCount & "枚の画像にタグ：【" & NewTag & "】を設定しています"
        Me.Refresh()

        Dim ChangeInfo As Hashtable = New Hashtable

        Dim UpdateXMLItems As Hashtable = New Hashtable
        Dim UpdateXMLItems2 As Hashtable = New Hashtable
        For Each i In SelectedItem.Keys

            Dim DispFileInfo As csFileInfo = SelectedItem(i)

            With DispFileInfo.Tag

                'タグを解除する
                If .Count <> 0 Then

                    'タグが「無し」だったら
                    Dim TempTagInfo2 As TagInfo = DispFileInfo.Tag(0)
                    If TempTagInfo2.TagName = "{無し}" Then
                        ' Assumes the {無し} entry sits at index 0 of TagList.
                        Dim TempTagInfo3 As TagInfo = TagList(0)
                        TempTagInfo3.Count -= 1
                        TagList(0) = TempTagInfo3
                    Else
                        Dim TempTagInfo4 As TagInfo
                        For TaskTag = 0 To .Count - 1


                            TempTagInfo4 = .Item(TaskTag)
                            ' Only an image that already had NewTag is counted down here; its
                            ' other tags keep their counts.
                            If TempTagInfo4.TagName = NewTag Then
                                For j = 0 To TagList.Count - 1
                                    Dim TempTagInfo5 As TagInfo = TagList(j)
                                    If TempTagInfo5.TagName = NewTag Then
                                        TempTagInfo2 = TagList(j)
                                        TempTagInfo2.Count -= 1
                                        TagList(j) = TempTagInfo2
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If

                        Next
                    End If

                End If

                'タグを再付与する
                '--まず追加しようとしているタグがタグリストに存在するか確認する
                TagLinkFlg = False
                For j = 0 To TagList.Count - 1
                    Dim TempTagInfo2 As TagInfo = TagList(j)
                    If TempTagInfo2.TagName = NewTag Then
                        TempTagInfo2 = TagList(j)
                        TempTagInfo2.Count += 1
                        TagList(j) = TempTagInfo2
                        TagLinkFlg = True
                        Exit For
                    End If
                Next
                'タグが存在しなかった場合
                '--タグの追加処理を行う
                If TagLinkFlg = False Then
                    Call TagAdd(NewTag)
                End If

                ' XB files pass the pending-document tables; Windows files write their info and
                ' the tag list from lstDISPFILETAG directly.
                Select Case DispFileInfo.InfoType
                    Case csFileInfoType.XBFile
                        Call TagIndexCatalogAdd(CurrentProjectIndexFolder, TagList, NewTag, DispFileInfo, UpdateXMLItems)
                        Call WriteFileInfoTagAdd(dsCurrentBmp.Item(i).FolderPath, dsCurrentBmp.Item(i).FileName, NewTag, UpdateXMLItems2)
                    Case csFileInfoType.WinFile
                        Call WriteLinkFileInfoForForm(CurrentProjectLinkFolder, DispFileInfo.Hash, DispFileInfo)
                        Call TagIndexCatalogAdd(CurrentProjectIndexFolder, TagList, NewTag, DispFileInfo, UpdateXMLItems)
                        Call WriteLinkHashFileTag(CurrentProjectLinkFolder, DispFileInfo.Hash, lstDISPFILETAG)
                End Select

                Select Case DispFileInfo.InfoType
                    Case csFileInfoType.XBFile
                        ' Passes the same table WriteFileInfoTagAdd filled, before any of its
                        ' documents have been saved.
                        DispFileInfo.Tag = GetFileTag(DispFileInfo.FolderPath, DispFileInfo.FileName, UpdateXMLItems2)
                    Case csFileInfoType.WinFile
                        DispFileInfo.Tag = GetLinkHashFileTag(CurrentProjectLinkFolder, DispFileInfo.Hash, DispFileInfo.State, Nothing)
                End Select

            End With

            dsCurrentBmp.Item(i).FileInfo = DispFileInfo
            ChangeInfo.Add(i, DispFileInfo)
        Next
        SelectedItem = ChangeInfo

        '更新時に変更が行われたファイルについては情報を書き込む
        If IsNothing(UpdateXMLItems) = False Then
            ' Each path in the table is saved once, even when several selected images led to
            ' changes in the same document.
            For Each FilePath As String In UpdateXMLItems.Keys
                Dim TempXmlInfo As XmlDocument = UpdateXMLItems.Item(FilePath)
                TempXmlInfo.Save(FilePath)
            Next
        End If

        If IsNothing(UpdateXMLItems2) = False Then
            For Each BmpPath As String In UpdateXMLItems2.Keys
                Dim TempXmlInfo As XmlDocument = UpdateXMLItems2(BmpPath)
                TempXmlInfo.Save(BmpPath)
            Next
        End If

        Call WriteTagInfo(CurrentProjectDataFolder, TagList)

        tslSTATUS.Text = SelectedItemCount & "枚の画像にタグ：【" & NewTag & "】を設定しました"
        Me.Refresh()

        ' Rebuilds the shared-tag list and the combo box from the refreshed SelectedItem and
        ' TagList.
        Call MultiTagGet()
        Me.Cursor = Cursors.Default

        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False

    End Sub

End Class
