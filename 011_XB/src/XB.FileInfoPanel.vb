' Drives a form's file-information panel, its mini-album tree and the default set of user options.
' In the tree, ItemDrag starts a drag, DragOver picks Copy or Move and highlights the target, and
' DragDrop adds a deep clone built by CloneChild; ItemDrag then removes the original when the
' result was Move. ClearDispFileInfo blanks and disables the panel, and LoadDispFileInfo fills it
' from a csFileInfo, recording the shown file in DispFolderPath and DispFileName. SetTag and
' SetTagForKeyMap add a tag plus its linked tags to the checklist, then hand off to the
' single-item or multi-item save routines.
Imports System.IO
Imports csCore
Imports csCore.Forms

Partial Public Class XB
    Inherits csXBForm

    ' StrFormatByteSize64A is built from its fuller copy in XB.vb.
    'Private Declare Function StrFormatByteSize64A Lib "SHLWAPI.DLL" (ByVal qdw As Long, ByVal pszBuf As String, ByVal uiBufSize As Integer) As Integer

#Region "Form Designer"

#End Region

#Region "Define"
    ''' <summary>
    ''' Builds a fresh options object with every feature flag off and fixed paddings, sizes and
    ''' option codes. Colours are six-digit hex strings with no prefix.
    ''' </summary>
    Private Function GetDefaultUserOptionInfo() As UserOptionInfo
        Dim RET As New UserOptionInfo
        RET.Use = False
        RET.UserSort = False
        ' Gives SortParam one element so the sort array is never Nothing on a new options object.
        ReDim RET.SortInfo.SortParam(0)
        RET.UseKeyPicture = False
        RET.KeyPicturePath = ""
        RET.HiddenFileDisp = False
        RET.UserViewBoard = False
        RET.ViewBoardOption = "1"
        RET.ViewBoardOption1BackColor = "FFFFFF"
        RET.ViewBoardOption2BackColor1 = "000000"
        RET.ViewBoardOption2BackColor2 = "FFFFFF"
        RET.ViewBoardOption2Cource = "1"
        RET.ViewBoardOption3FilePath = ""
        RET.ViewBoardOption4FolderPath = ""
        RET.ViewBoardOption4Random = True
        RET.ViewBoardOption4RefreshTime = 10
        RET.ViewBoardPadding = 10
        RET.ViewBoardPaddingTop = 10
        RET.ViewBoardPaddingBottom = 10
        RET.ViewBoardPaddingLeft = 10
        RET.ViewBoardPaddingRight = 10
        RET.UserPCL = False
        RET.PCLViewBoardDispTimingOption = "item"
        RET.PCLViewBoardImageSourceOption = "thumbnail"
        RET.PCLSize = 150
        RET.PCLPadding = 10
        RET.PCLPaddingTop = 10
        RET.PCLPaddingBottom = 10
        RET.PCLPaddingLeft = 10
        RET.PCLPaddingRight = 10
        RET.PCLMargin = 10
        RET.PCLBackColorOption = "1"
        RET.PCLBackColorOption2BackColor = "FFFFFF"
        RET.PCLBackColorOption2Opacity = False
        RET.PCLBackColorOption2OpacityValue = 100
        RET.PCLBorderColorOption = "2"
        RET.PCLBorderColorOption2BackColor = "000000"
        RET.PCLSelectBackColorOption = "2"
        RET.PCLSelectBackColorOption2BackColor = "FFC0CB"
        RET.PCLHighLightColorOption = "2"
        RET.PCLHighLightColorOption2Color = "ADFF2F"
        Return RET

    End Function

#End Region

#Region "Tree コントロールメソッド"


    Private Sub trvMINIALBUM_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles trvMINIALBUM.ItemDrag
        ' Selecting and focusing the pressed node first makes it the highlighted node while the
        ' drag runs.
        Dim tv As TreeView = DirectCast(sender, TreeView)
        'ドラッグされたデータ（TreeNode）を取得
        Dim node As csTreeNode = e.Item
        'クリックされたノードを選択する
        tv.SelectedNode = node
        tv.Focus()

        'ドラッグ＆ドロップ処理を開始する
        Dim DragEffect As DragDropEffects = tv.DoDragDrop(e.Item, DragDropEffects.All)

        ' DoDragDrop returns only after the drop ends, and DragDrop has by then added a clone
        ' under the target, so a Move result finishes the move by deleting the original. A Copy
        ' result keeps both nodes.
        If (DragEffect And DragDropEffects.Move) = DragDropEffects.Move Then
            'ドラッグしてきたノードは削除
            tv.Nodes.Remove(node)
        End If
    End Sub
    Private Sub trvMINIALBUM_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvMINIALBUM.DragOver
        ' Only csTreeNode payloads are accepted, so drags of files or text from elsewhere show the
        ' no-drop cursor.
        If e.Data.GetDataPresent(GetType(csTreeNode)) Then
            'ドラッグされているデータがTreeNodeならば、
            'Ctrlキーが押されていればCopy、そうでなければMoveとする
            If (e.KeyState And 8) = 8 And _
                (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy Then
                'Ctrlキーが押されている
                e.Effect = DragDropEffects.Copy
            ElseIf (e.AllowedEffect And DragDropEffects.Move) = DragDropEffects.Move Then
                'Ctrlキーが押されていないとき
                e.Effect = DragDropEffects.Move
            Else
                ' Reached when the source allows neither effect the Ctrl state calls for.
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

        ' The target check runs only while some effect is still possible, and it can still reset
        ' the effect to None.
        If e.Effect <> DragDropEffects.None Then
            'ドロップ先のTreeNodeを取得する
            Dim tv As TreeView = DirectCast(sender, TreeView)
            Dim targetNode As csTreeNode = Nothing

            ' e.X and e.Y are screen coordinates, so they are converted to client coordinates
            ' before hit-testing. GetNodeAt returns Nothing over empty space.
            targetNode = tv.GetNodeAt(tv.PointToClient(New Point(e.X, e.Y)))

            'ドラッグされているデータを取得する
            Dim sourceNode As csTreeNode = CType(e.Data.GetData(GetType(csTreeNode)), csTreeNode)


            '現在のマウスポインタの位置にノードがあるか調べる
            If Not (targetNode Is Nothing) AndAlso _
                Not (targetNode Is sourceNode) AndAlso _
                Not (IsChildNode(sourceNode, targetNode)) Then
                '現在選択されているノードと異なっていれば選択
                If Not targetNode.IsSelected Then
                    ' Moving the selection shows the user which node will receive the drop.
                    tv.SelectedNode = targetNode
                End If
            Else
                'ドロップ先のノードがない場合はドロップを受け入れない
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub trvMINIALBUM_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvMINIALBUM.DragDrop
        If e.Data.GetDataPresent(GetType(csTreeNode)) Then
            Dim tv As TreeView = DirectCast(sender, TreeView)
            Dim sourceNode As csTreeNode = CType(e.Data.GetData(GetType(csTreeNode)), csTreeNode)
            Dim targetNode As csTreeNode = Nothing


            ' Repeats the DragOver hit test, because the pointer may have moved since the last
            ' DragOver event.
            targetNode = tv.GetNodeAt(tv.PointToClient(New Point(e.X, e.Y)))

            '現在のマウスポインタの位置にノードがあるか調べる
            If Not (targetNode Is Nothing) AndAlso _
                Not (targetNode Is sourceNode) AndAlso _
                Not (IsChildNode(sourceNode, targetNode)) Then
                'マウスポインタの位置のノードにドラッグされたノードのコピーを追加
                Dim c As csTreeNode = DirectCast(sourceNode.Clone, csTreeNode)
                ' CloneChild walks the clone and the source in parallel to copy the custom fields
                ' onto every level of the copy.
                CloneChild(c, sourceNode)
                targetNode.Nodes.Add(c)
                '追加されたノードまで展開
                targetNode.Expand()
                'コピーされたノードを選択
                tv.SelectedNode = c
                ' Calls the selection handler directly with ByMouse, so the rest of the form
                ' reacts to the new copy as if the user had clicked it.
                trvMINIALBUM_AfterSelect(trvMINIALBUM, New TreeViewEventArgs(Me.trvMINIALBUM.SelectedNode, TreeViewAction.ByMouse))

            Else
                'ドロップ先がないときはドロップを受け入れない
                e.Effect = DragDropEffects.None
            End If
        Else
            'ドロップされたデータがTreeNodeでない場合はドロップを受け入れない
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Recurses depth-first, pairing clone child i with source child i. This needs the clone to
    ''' have the same number of children in the same order as the source.
    ''' </summary>
    Private Sub CloneChild(ByVal cln As csTreeNode, ByVal source As csTreeNode)


        '子ノードの追加
        If cln.Nodes.Count <> 0 Then
            Dim i As Integer
            For i = 0 To cln.Nodes.Count - 1
                CloneChild(cln.Nodes.Item(i), source.Nodes(i))
            Next
        End If

        cln.Type = source.Type
        ' Only "folder" and "minialbum" types get an icon here; any other type keeps whatever
        ' image keys the clone already had.
        Select Case cln.Type
            Case "folder"
                cln.ImageKey = "ma-folder"
                cln.SelectedImageKey = "ma-folder"
            Case "minialbum"
                cln.ImageKey = "ma-minialbum"
                cln.SelectedImageKey = "ma-minialbum"
        End Select
        ' Criteria and options are assigned as-is, so reference-type values end up shared between
        ' original and copy.
        cln.MACriteria = source.MACriteria
        cln.UserOption = source.UserOption
    End Sub


    ''' <summary>
    ''' あるノードが別のノードの子ノードであるか調べる
    ''' </summary>
    ''' <param name="parentNode"></param>
    ''' <param name="childNode"></param>
    ''' <returns></returns>
    Private Shared Function IsChildNode(ByVal parentNode As csTreeNode, ByVal childNode As csTreeNode) As Boolean
        ' Walks up from childNode through each parent until it meets parentNode or runs out of
        ' parents. For example, for A containing B containing C, IsChildNode(A, C) checks C.Parent
        ' = B, then B.Parent = A, and returns True.
        If childNode.Parent Is parentNode Then
            Return True
        End If
        If childNode.Parent Is Nothing Then
            Return False
        End If
        Return IsChildNode(parentNode, CType(childNode.Parent, csTreeNode))
    End Function

#End Region

#Region "Private"


#Region "File Info Display"

    ''' <summary>
    ''' Empties the panel and disables its editing controls, including the memo box and its buttons.
    ''' DispFolderPath and DispFileName become empty, so no file counts as shown.
    ''' </summary>
    Private Sub ClearDispFileInfo()
        DispFolderPath = ""
        DispFileName = ""
        cobDISPFILETAG.Enabled = False
        lstDISPFILETAG.Enabled = False
        cobDISPFILEKEYWORD.Enabled = False
        chkDISPFILEHIDDEN.Enabled = False
        chkDISPFILENOFIND.Enabled = False
        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False
        lblDISPALBUMNAME.Text = ""
        lblDISPFILENAME.Text = ""
        lblDISPFILEEXT.Text = ""
        lblDISPFILESIZE.Text = ""
        lblDISPFILEHASH.Text = ""
        lblDISPFILEWIDTH.Text = ""
        lblDISPFILEHEIGHT.Text = ""
        lblDISPFILECRTYMD.Text = ""
        lblDISPFILEUPDYMD.Text = ""
        lblDISPFILELOADYMD.Text = ""
        lsvEXIF.Items.Clear()
        cobDISPFILETAG.Text = ""
        lstDISPFILETAG.Items.Clear()
        cobDISPFILEKEYWORD.Text = ""
        chkDISPFILEHIDDEN.Checked = False
        chkDISPFILENOFIND.Checked = False

        txtDISPFILEMEMO.Text = ""
        txtDISPFILEMEMO.Enabled = False
        cmdDISPFILEMEMO_SET.Enabled = False
        cmdDISPFILEMEMO_CANCEL.Enabled = False

    End Sub


    ''' <summary>
    ''' Looks up the file's record in the current library through AlbumList, then fills the panel
    ''' from it.
    ''' </summary>
    Private Sub LoadDispFileInfo(ByVal FolderPath As String, ByVal FileName As String)

        Dim fi As csFileInfo = csCore.ProjectEdit.GetFileInfo(Me.CurrentProjectLibraryFolder, AlbumList, FolderPath, FileName)
        LoadDispFileInfo(fi)
    End Sub

    Private Sub LoadDispFileInfo(ByVal fi As csFileInfo)

        ' Records which file the panel now shows. The tag, hidden and keyword controls become
        ' editable.
        DispFolderPath = fi.FolderPath
        DispFileName = fi.FileName
        cobDISPFILETAG.Enabled = True
        lstDISPFILETAG.Enabled = True
        chkDISPFILEHIDDEN.Enabled = True
        cobDISPFILEKEYWORD.Enabled = True
        ' Apply and revert stay disabled until SetTag or SetTagForKeyMap changes the tag list.
        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False
        lblDISPALBUMNAME.Text = ""
        lblDISPFILENAME.Text = ""
        lblDISPFILEEXT.Text = ""
        lblDISPFILESIZE.Text = ""
        lblDISPFILEHASH.Text = ""
        lblDISPFILEWIDTH.Text = ""
        lblDISPFILEHEIGHT.Text = ""
        lblDISPFILECRTYMD.Text = ""
        lblDISPFILEUPDYMD.Text = ""
        lblDISPFILELOADYMD.Text = ""

        cobDISPFILETAG.Text = ""

        cobDISPFILETAG.Items.Clear()
        ' The blank first entry lets the tag box show no choice.
        cobDISPFILETAG.Items.Add("")

        Dim ItemArray As New System.Collections.ArrayList
        ' Lists only tags that have at least one use, are marked visible and are not the "{無し}"
        ' placeholder, sorted by name.
        For Each t As TagInfo In Me.TagList
            If t.Count > 0 Then
                If t.TagName = "{無し}" Then Continue For
                If t.ListVisible = True Then
                    ItemArray.Add(t.TagName)
                End If
            End If
        Next
        Dim ItemArrayValue As Array
        ItemArrayValue = ItemArray.ToArray
        Array.Sort(ItemArrayValue)
        cobDISPFILETAG.Items.AddRange(ItemArrayValue)

        lsvEXIF.Items.Clear()
        If fi.Exif.Count <> 0 Then
            Dim i As Integer
            For i = 0 To fi.Exif.Count - 1
                ' The file's numeric EXIF ID indexes the global EXIF definition table directly.
                Dim iExif As iExifInfo = CType(GlobalResource.iExif(CInt(fi.Exif(i).ID)), iExifInfo)
                Dim li As ListViewItem
                ' A definition with ID 0 is treated as unknown: the raw ID becomes the name and
                ' the raw value is shown.
                If iExif.ID = 0 Then
                    li = lsvEXIF.Items.Add(fi.Exif(i).ID)
                    li.SubItems.Add(fi.Exif(i).Value)
                Else
                    li = lsvEXIF.Items.Add(iExif.Name)
                    Select Case iExif.Type
                        ' Binary values get no value column, so the row shows only the name.
                        Case 1 'バイナリ
                        Case 2 '数値
                            li.SubItems.Add(fi.Exif(i).Value)
                        Case 3 'ビット
                            Dim t As Boolean = False
                            If Not IsNothing(iExif.Lists) Then
                                For Each l As iExifInfoList In iExif.Lists
                                    ' The stored value is read as hexadecimal, so "10" becomes 16,
                                    ' which is compared with each list entry's ID. When nothing
                                    ' matches, the raw text is shown instead.
                                    If l.ID = CInt("&H" & fi.Exif(i).Value) Then
                                        li.SubItems.Add(l.Name)
                                        t = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If t = False Then
                                li.SubItems.Add(fi.Exif(i).Value)
                            End If
                        Case 4 '文字列
                            li.SubItems.Add(fi.Exif(i).Value)
                        Case 5 '数値
                            li.SubItems.Add(fi.Exif(i).Value)
                        Case 7 '座標
                            li.SubItems.Add(fi.Exif(i).Value)
                    End Select
                End If
            Next
        End If
        chkDISPFILEHIDDEN.Checked = False
        lblDISPALBUMNAME.Text = fi.AlbumName
        ' Removes "." plus the extension from the name, so "photo.jpg" with Ext "jpg" shows
        ' "photo".
        lblDISPFILENAME.Text = Replace(fi.FileName, "." & fi.Ext, "")
        lblDISPFILEEXT.Text = fi.Ext
        lblDISPFILESIZE.Text = GetFormatFileSize(fi.FileSize)
        lblDISPFILEHASH.Text = fi.Hash
        lblDISPFILEWIDTH.Text = fi.Width
        lblDISPFILEHEIGHT.Text = fi.Height

        ' Creation and update times come from the file on disk only for the XBFile and Unknown
        ' info types. Other types leave those labels blank.
        If (fi.InfoType = csFileInfoType.XBFile) OrElse (fi.InfoType = csFileInfoType.Unknown) Then
            Dim fici As New FileInfo(fi.FolderPath & "/" & fi.FileName)
            lblDISPFILECRTYMD.Text = fici.CreationTime
            lblDISPFILEUPDYMD.Text = fici.LastWriteTime

        Else
            lblDISPFILECRTYMD.Text = ""
            lblDISPFILEUPDYMD.Text = ""
        End If

        lblDISPFILELOADYMD.Text = fi.ImportDate

        cobDISPFILEKEYWORD.Text = fi.KeyWord

        ' The memo controls are enabled here and disabled only by ClearDispFileInfo.
        txtDISPFILEMEMO.Text = fi.Memo
        txtDISPFILEMEMO.Enabled = True
        cmdDISPFILEMEMO_SET.Enabled = True
        cmdDISPFILEMEMO_CANCEL.Enabled = True

        If fi.Hidden = True Then
            chkDISPFILEHIDDEN.Checked = True
        Else
            chkDISPFILEHIDDEN.Checked = False
        End If

        lstDISPFILETAG.Items.Clear()
        ' The loop stops at the first "{無し}" entry, so no tag after it is listed. Every listed tag
        ' is shown checked.
        If fi.Tag.Count <> 0 Then

            For i As Integer = 0 To fi.Tag.Count - 1
                If fi.Tag(i).TagName = "{無し}" Then Exit For
                lstDISPFILETAG.Items.Add(fi.Tag(i).TagName, True)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Divides by 1024 once for KB and twice for MB, with two decimals. For example, 500 gives "500
    ''' B", 1536 gives "1.50KB", and 3145728 gives 3072 KB, which is at least 1024, so the result is
    ''' "3.00MB".
    ''' </summary>
    Public Function GetFormatFileSize(ByVal value As Integer) As String
        If value < 1024 Then
            '1KB未満
            Return value & " B"
        ElseIf Fix(value / 1024) >= 1024 Then
            '1MB以上
            Dim s As String = Format(value / 1024 / 1024, "###0.00") & "MB"
            Return s
        Else
            '1KB以上1MB未満
            Dim s As String = Format(value / 1024, "###0.00") & "KB"
            Return s
        End If
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

#End Region


#Region "Win32API関連"
    Private Function fGetFormatByteSize(ByVal myFileSize As Decimal) As String

        ' StrFormatByteSize64A writes its text into a 64-character buffer pre-filled with nulls,
        ' and the trailing nulls are trimmed off the result.
        Dim strBuffer As String = New String(ControlChars.NullChar, 64)
        Dim rc As Integer = StrFormatByteSize64A(Convert.ToInt64(myFileSize), strBuffer, strBuffer.Length)

        Return strBuffer.TrimEnd(ControlChars.NullChar)

    End Function
#End Region

#Region "タグリスト関連"
    Private Sub chkDISPFILEHIDDEN_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDISPFILEHIDDEN.CheckStateChanged
        ' Loading or clearing the panel sets Checked in code, which also raises this event. Acting
        ' only when the user has focus on the box keeps those refreshes from triggering a save.
        If Not (sender Is Me.ActiveControl) Then
            Exit Sub
        End If
        ' With more than one item selected, the change goes to every selected item. Otherwise it
        ' is saved for the single shown file through the apply button's handler.
        If SelectedItemCount > 1 Then
            MultiKeyWordSet()
        Else
            cmdDISPFILEEXEC_Click(cmdDISPFILEEXEC, Nothing)
        End If
    End Sub

    Private Sub cobDISPFILETAG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cobDISPFILETAG.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter commits whatever is typed, whether or not it is one of the listed tags.
            SetTag(cobDISPFILETAG.Text)
            ' Handled keeps Mono from passing the key to the form's KeyDown a second time, after
            ' SetTag has emptied the box (the form would then open the target).
            e.Handled = True
        End If
    End Sub

    Private Sub SetTag(ByVal NewTag As String)
        ' Empty text and tags already in the checklist are ignored, so pressing Enter twice adds
        ' nothing.
        If Len(NewTag) = 0 Then Exit Sub
        If lstDISPFILETAG.Items.Contains(NewTag) Then Exit Sub

        lstDISPFILETAG.Items.Add(NewTag, True)
        '関連タグの自動追加
        Dim idx As Integer
        ' GetTagInfoIndex returns -1 for a tag unknown to TagList, and then no linked tags are
        ' added.
        idx = csCore.CoreModules.GetTagInfoIndex(NewTag, TagList)
        If idx > -1 Then
            If Not IsNothing(TagList(idx).LinkTag) Then
                If TagList(idx).LinkTag.Count > 0 Then
                    For Each t As TagInfo In Me.TagList(idx).LinkTag
                        If Len(t.TagName) > 0 Then
                            Dim strLinkTag As String = t.TagName
                            If Len(strLinkTag) > 0 Then
                                If Not (lstDISPFILETAG.Items.Contains(strLinkTag)) Then
                                    lstDISPFILETAG.Items.Add(strLinkTag, True)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
        ' Setting Sorted re-sorts the items, so new and linked tags fall into alphabetical
        ' position.
        lstDISPFILETAG.Sorted = True

        cmdDISPFILEEXEC.Enabled = True
        cmdDISPFILEBACK.Enabled = True
        ' With several items selected, the tag is applied to all of them through MultiTagSet.
        ' Otherwise the apply handler saves the checklist for the one shown file.
        If SelectedItemCount > 1 Then
            MultiTagSet(NewTag)

            '関連タグの処理
            idx = csCore.CoreModules.GetTagInfoIndex(NewTag, TagList)
            If idx > -1 Then
                If Not IsNothing(TagList(idx).LinkTag) Then
                    If TagList(idx).LinkTag.Count > 0 Then
                        For Each t As TagInfo In Me.TagList(idx).LinkTag
                            If Len(t.TagName) > 0 Then
                                Dim strLinkTag As String = t.TagName
                                If Len(strLinkTag) > 0 Then
                                    If Not (lstDISPFILETAG.Items.Contains(strLinkTag)) Then
                                        MultiTagSet(strLinkTag)
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If

        Else
            cmdDISPFILEEXEC_Click(cmdDISPFILEEXEC, Nothing)
        End If
        ' Clearing the box readies it for the next tag.
        cobDISPFILETAG.Text = ""
    End Sub


    ''' <summary>
    ''' Like SetTag, but records the new tag and each linked tag it adds through AddTagForKeyMap,
    ''' then reloads the panel.
    ''' </summary>
    Public Sub SetTagForKeyMap(ByVal NewTag As String)
        If Len(NewTag) = 0 Then Exit Sub
        If lstDISPFILETAG.Items.Contains(NewTag) Then Exit Sub

        lstDISPFILETAG.Items.Add(NewTag, True)
        '関連タグの自動追加

        Dim idx As Integer = csCore.CoreModules.GetTagInfoIndex(NewTag, TagList)
        If idx > -1 Then
            If Not IsNothing(TagList(idx).LinkTag) Then
                If TagList(idx).LinkTag.Count > 0 Then
                    For Each t As TagInfo In Me.TagList(idx).LinkTag
                        If Len(t.TagName) > 0 Then
                            Dim strLinkTag As String = t.TagName
                            If Len(strLinkTag) > 0 Then
                                If Not (lstDISPFILETAG.Items.Contains(strLinkTag)) Then
                                    lstDISPFILETAG.Items.Add(strLinkTag, True)

                                    ' A linked tag is recorded only when it was not already in the
                                    ' checklist.
                                    AddTagForKeyMap(strLinkTag)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
        lstDISPFILETAG.Sorted = True

        cmdDISPFILEEXEC.Enabled = True
        cmdDISPFILEBACK.Enabled = True
        AddTagForKeyMap(NewTag)


        ' Reloads the panel from the first selected item, so SelectedItem must hold at least one
        ' entry. The reload clears the checklist and rebuilds it from that item's stored tags.
        LoadDispFileInfo(SelectedItem.Item(SelectedItem.Keys(0)))

        cobDISPFILETAG.Text = ""
    End Sub

#End Region

#End Region


End Class
