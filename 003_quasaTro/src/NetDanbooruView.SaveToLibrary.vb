' Handles the image browser's toolbar actions: saving chosen images into a library album, changing
' thumbnail size, showing the full list, selecting or clearing all thumbnails, opening the
' tag-convert, tag-remove and search-option dialogs, and switching the network source. Saving runs
' in a fixed order. The save-option radio buttons pick the images, an album dialog supplies the
' album name and tag options, and each image is downloaded into the temporary folder. A tag list
' is then built for each file from the convert and remove lists, and every saved file is handed to
' the host form for import. The handlers share CurrentBmp, BmpList and TempBmp, and repaint
' pnlVIEWBOARD after changing which images are shown or selected.
Partial Public Class NetDanbooruView
	Inherits System.Windows.Forms.UserControl

    Private Sub cmdSAVE_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdSAVE.Click

        Try

            ' CurrentBmp must be non-empty even when the "all" option reads BmpList instead, so an
            ' empty view blocks every save mode.
            If Me.CurrentBmp.Count = 0 Then
                MsgBox("保存する画像が展開されていません")
                Exit Sub
            End If
            If Me.rdoSAVEOPT_1.Checked = True Then
                ' The selection-count check only applies to the "selected" mode; the other two
                ' modes ignore the current selection.
                If Me.SelectedItemCount = 0 Then
                    MsgBox("保存する画像をマウスクリックにて選択してください")
                    Exit Sub
                End If
            End If

            ' TempBmpList collects the images to save and is also handed to the album dialog and
            ' to the tag-list loaders below. MaxItem only sets the progress bar range and the
            ' count shown in the message.
            Dim TempBmpList As New List(Of csCore.BitmapInfo)
            Dim BmpName As String
            Dim MaxItem As Integer

            '保存対象の画像を選択する
            Select Case True

                Case Me.rdoSAVEOPT_1.Checked    '選択
                    ' Each selected name is matched against every BmpList entry by Text, so images
                    ' are collected in selection order. A name shared by several entries adds all
                    ' of them.
                    For Each BmpName In Me.SelectedItem
                        For Each c In Me.BmpList
                            If c.Text = BmpName Then
                                TempBmpList.Add(c)
                            End If
                        Next
                    Next
                    MaxItem = Me.SelectedItemCount

                Case Me.rdoSAVEOPT_2.Checked    '全て
                    For Each c In Me.BmpList
                        TempBmpList.Add(c)
                    Next
                    MaxItem = Me.BmpList.Count

                Case Me.rdoSAVEOPT_3.Checked    '全て表示中
                    For Each c In Me.CurrentBmp
                        TempBmpList.Add(c)
                    Next
                    MaxItem = Me.CurrentBmp.Count

            End Select

            Dim frm As New NetDanbooruCreateAlbum
            frm.CurrentTagConvertPath = Me.CurrentTagConvertPath
            frm.CurrentTagRemovePath = Me.CurrentTagRemovePath
            frm.BmpList = TempBmpList
            ' Cancelling the album dialog ends the save before anything is disabled or downloaded.
            If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                frm.Dispose()
                Exit Sub
            End If

            Dim AlbumName As String = frm.AlbumName
            Dim TagImportOption As String
            Dim TagConvertOption As String = frm.TagConvertOption
            Dim u As Integer
            Dim y As Integer
            Dim ConvInfo As csCore.TagConvertInfo

            ' The tag options come back as strings. TagImportOption "1" applies the convert and
            ' remove lists, "2" applies only the remove list and "3" attaches no tags.
            ' TagConvertOption "1" picks between the two convert behaviours used under import
            ' option 1.
            TagImportOption = frm.TagImportOption
            TagConvertOption = frm.TagConvertOption
            frm.Dispose()
            frm = Nothing

            '保存実行・・・・
            Dim TagSetLists As New List(Of csCore.TagSetFileInfo)
            Dim ImportList As New List(Of csCore.TagConvertInfo)
            Dim RemoveList As New List(Of csCore.TagRemoveInfo)
            ' The host form and this control stay disabled for the whole download loop, so
            ' DoEvents inside the loop can repaint without letting the user start another action.
            ' They are re-enabled only after the inner Try/Finally completes.
            Me.FindForm.Enabled = False
            Me.Enabled = False

            ' The splash form shows progress. Its Finally block closes and disposes it even when
            ' the loop throws.
            Dim frmS As New csCore.SplashForm

            Try

                Dim DownloadURL As String
                Dim HTMLFilePath As String
                Dim TagInfo As csCore.TagInfo
                Dim TagSetFileInfo As csCore.TagSetFileInfo
                Dim cnt As Integer

                '通信対応(開始)
                frmS.prgValue = 0
                frmS.prgMaximum = MaxItem
                frmS.Text = "画像保存中・・・"
                frmS.Msg = "画像を一時領域に保存中・・・"
                frmS.Show(Me)
                frmS.Activate()

                'タグの一覧を取得する
                If TagImportOption = "1" Then
                    ' The convert and remove lists are loaded with TempBmpList passed in, so they
                    ' are filled in relation to the images being saved.
                    csCore.ProjectEdit.LoadTagConvertListInfoWithBmpList(Me.CurrentTagConvertPath, ImportList, TempBmpList)
                    csCore.ProjectEdit.LoadTagRemoveListInfoWithBmpList(Me.CurrentTagRemovePath, RemoveList, TempBmpList)
                    ' The pre-pass runs only when both lists have entries. For each convert entry
                    ' it scans the remove list, and the first same-named remove entry with Remove
                    ' = True sets that entry's Import to False. For example, convert "a"→"x" plus
                    ' remove "a" (Remove = True) means "a" is dropped, not renamed.
                    If ImportList.Count = 0 OrElse RemoveList.Count = 0 Then
                    Else
                        For u = 0 To ImportList.Count - 1
                            For y = 0 To RemoveList.Count - 1
                                ConvInfo = ImportList(u)
                                If ConvInfo.OldTagName = RemoveList(y).TagName Then
                                    If RemoveList(y).Remove = True Then
                                        ' The entry is read out, changed and stored back into
                                        ' ImportList(u) so the list holds the new Import value.
                                        ' Exit For then stops scanning the remove list for this
                                        ' entry.
                                        ConvInfo = ImportList(u)
                                        ConvInfo.Import = False
                                        ImportList(u) = ConvInfo
                                        Exit For
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If

                For Each Info In TempBmpList

                    BmpName = Info.Text
                    ' DoEvents lets the splash form and disabled UI repaint between downloads,
                    ' because the loop runs on the UI thread.
                    Application.DoEvents()

                    frmS.Msg = "画像を一時領域に保存中・・・(" & cnt & " / " & MaxItem & ")"
                    frmS.Refresh()

                    ' When chkCOMPLETE_NO is unchecked every image is downloaded again. When it is
                    ' checked, images whose StatusFlg is already Complete are skipped, though they
                    ' still advance cnt and the progress bar.
                    If Me.chkCOMPLETE_NO.Checked = False OrElse _
                            (Me.chkCOMPLETE_NO.Checked = True AndAlso Info.StatusFlg <> csCore.StatusFlgInfo.Complete) Then
                        Select Case Me.NetType
                            Case csCore.xbNetType.Danbooru
                                ' For Danbooru the download address comes from the stored file
                                ' name with the "ssd/" and "preview/" segments removed.
                                DownloadURL = Info.FileInfo.FileName
                                DownloadURL = Replace(DownloadURL, "ssd/", "")
                                DownloadURL = Replace(DownloadURL, "preview/", "")
                            Case csCore.xbNetType.AnimePictures
                                ' For AnimePictures the address is scraped from the cached HTML
                                ' page. DownloadURL starts empty so that any failure leaves the
                                ' image skipped rather than downloaded from a stale address.
                                DownloadURL = ""
                                Try
                                    HTMLFilePath = Me.SaveCacheHTML(BmpName)
                                    If Len(HTMLFilePath) <> 0 Then
                                        ' The reader is disposed in Finally, so the cached HTML
                                        ' file is released even when reading fails.
                                        Dim sr As New System.IO.StreamReader(HTMLFilePath, System.Text.Encoding.UTF8)
                                        Dim ret As String
                                        Try
                                            ret = sr.ReadToEnd()
                                        Finally
                                            sr.Dispose()
                                        End Try
                                        ' Line breaks and tabs are stripped so the page is a
                                        ' single string and the link search and quote cut below
                                        ' work on it as one line.
                                        ret = Replace(ret, vbCrLf, "")
                                        ret = Replace(ret, vbCr, "")
                                        ret = Replace(ret, vbLf, "")
                                        ret = Replace(ret, vbTab, "")
                                        If InStr(ret, "/pictures/download_image/") > 0 Then
                                            ' The text from the first "/pictures/download_image/"
                                            ' onward is prefixed with BaseURL and cut before the
                                            ' next double quote. For example,
                                            ' `.../pictures/download_image/12.jpg" class=...`
                                            ' becomes BaseURL followed by
                                            ' "/pictures/download_image/12.jpg".
                                            ret = BaseURL & Mid(ret, InStr(ret, "/pictures/download_image/"))
                                            ret = Mid(ret, 1, InStr(ret, """") - 1)
                                            DownloadURL = ret
                                        End If
                                    End If
                                Catch ex As Exception
                                    DownloadURL = ""
                                    HTMLFilePath = ""
                                End Try
                            Case csCore.xbNetType.Yandere
                                ' Yandere and Konachan take the download address directly from
                                ' FileInfo.Key.
                                DownloadURL = Info.FileInfo.Key
                            Case csCore.xbNetType.Konachan
                                DownloadURL = Info.FileInfo.Key
                        End Select

                        ' HTMLFilePath is reused as the target file: the temporary folder, then
                        ' the image name, then the extension taken from the download address. With
                        ' an empty address the extension is empty too, and the Len check below
                        ' skips the download.
                        HTMLFilePath = Me.CurrentTemporaryPath & "/" & BmpName & System.IO.Path.GetExtension(DownloadURL)
                        Try
                            '通信対応(ここから)
                            If Len(DownloadURL) <> 0 Then
                                Using Client As New System.Net.WebClient()
                                    Client.DownloadFile(DownloadURL, HTMLFilePath)
                                End Using
                                ' WriteHistoryList runs per successful download. The history is
                                ' reloaded once with LoadHistoryList after the whole loop.
                                Me.WriteHistoryList(BmpName)
                                TagSetFileInfo = New csCore.TagSetFileInfo
                                TagSetFileInfo.FilePath = HTMLFilePath
                                TagSetFileInfo.Tag = New List(Of csCore.TagInfo)
                                Select Case TagImportOption
                                    Case "1"
                                        ' Convert mode "1": the first convert entry whose
                                        ' OldTagName equals the tag decides the result. With
                                        ' Import on, it adds NewTagName, or the original name when
                                        ' NewTagName is empty; with Import off, the tag is
                                        ' dropped. Tags with no convert entry go to the
                                        ' remove-list check.
                                        If TagConvertOption = "1" Then
                                            'タグの名称を変換する
                                            For Each TagData In Info.FileInfo.Tag
                                                Dim MatchFlg As Boolean = False
                                                For Each ConvInfo In ImportList
                                                    If TagData.TagName = ConvInfo.OldTagName Then
                                                        If ConvInfo.Import = True Then
                                                            If Len(ConvInfo.NewTagName) <> 0 Then
                                                                TagInfo = New csCore.TagInfo
                                                                TagInfo.TagName = ConvInfo.NewTagName
                                                                TagSetFileInfo.Tag.Add(TagInfo)
                                                            Else
                                                                TagInfo = New csCore.TagInfo
                                                                TagInfo.TagName = TagData.TagName
                                                                TagSetFileInfo.Tag.Add(TagInfo)
                                                            End If
                                                        End If
                                                        MatchFlg = True
                                                        Exit For
                                                    End If
                                                Next
                                                ' An unmatched tag is dropped only when the first
                                                ' remove entry with the same name has Remove = True.
                                                ' A same-named entry with Remove = False ends the
                                                ' scan and keeps the tag. For example, with remove
                                                ' entry "c" (Remove = True), tags {"b","c"} keep
                                                ' only "b".
                                                If MatchFlg = False Then
                                                    If RemoveList.Count <> 0 Then
                                                        For z = 0 To RemoveList.Count - 1
                                                            If RemoveList(z).TagName = TagData.TagName Then
                                                                If RemoveList(z).Remove = False Then
                                                                    Exit For
                                                                Else
                                                                    MatchFlg = True
                                                                    Exit For
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                    If MatchFlg = False Then
                                                        TagInfo = New csCore.TagInfo
                                                        TagInfo.TagName = TagData.TagName
                                                        TagSetFileInfo.Tag.Add(TagInfo)
                                                    End If
                                                End If
                                            Next
                                        Else
                                            '元のタグをそのまま使う　変換先のタグがある場合はその名称を使う
                                            For Each TagData In Info.FileInfo.Tag
                                                For Each ConvInfo In ImportList
                                                    If TagData.TagName = ConvInfo.OldTagName Then
                                                        If Len(ConvInfo.NewTagName) <> 0 Then
                                                            If ConvInfo.Import = True Then
                                                                TagInfo = New csCore.TagInfo
                                                                TagInfo.TagName = ConvInfo.NewTagName
                                                                TagSetFileInfo.Tag.Add(TagInfo)
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Case "2"
                                        '若しくは条件でタグが一致しているモノを除く
                                        For Each TagData In Info.FileInfo.Tag
                                            Dim MatchFlg As Boolean = False
                                            If RemoveList.Count <> 0 Then
                                                For z = 0 To RemoveList.Count - 1
                                                    If RemoveList(z).TagName = TagData.TagName Then
                                                        If RemoveList(z).Remove = False Then
                                                            Exit For
                                                        Else
                                                            MatchFlg = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            If MatchFlg = False Then
                                                TagInfo = New csCore.TagInfo
                                                TagInfo.TagName = TagData.TagName
                                                TagSetFileInfo.Tag.Add(TagInfo)
                                            End If
                                        Next
                                    ' Option "3" leaves Tag as the empty list created above, so
                                    ' the file is imported without tags.
                                    Case "3"
                                        'なにもしない
                                End Select
                                ' Only downloaded files reach TagSetLists. Marking the image
                                ' Complete lets a later save with chkCOMPLETE_NO checked skip it.
                                TagSetLists.Add(TagSetFileInfo)
                                '通信対応(ここまで)
                                Info.StatusFlg = csCore.StatusFlgInfo.Complete
                            End If
                        Catch ex As Exception

                            ' Any exception in the first attempt, whatever the network type, leads
                            ' to one retry. The retry builds the address from FileInfo.FileName
                            ' with "ssd/" and "preview/" removed and ".jpg" replaced by ".png", so
                            ' the temporary file also gets a ".png" extension.
                            Try
                                DownloadURL = Info.FileInfo.FileName
                                DownloadURL = Replace(DownloadURL, "ssd/", "")
                                DownloadURL = Replace(DownloadURL, "preview/", "")
                                DownloadURL = Replace(DownloadURL, ".jpg", ".png")
                                HTMLFilePath = Me.CurrentTemporaryPath & "/" & BmpName & System.IO.Path.GetExtension(DownloadURL)
                                Try
                                    Using Client As New System.Net.WebClient()
                                        Client.DownloadFile(DownloadURL, HTMLFilePath)
                                    End Using
                                    Me.WriteHistoryList(BmpName)
                                    TagSetFileInfo = New csCore.TagSetFileInfo
                                    TagSetFileInfo.FilePath = HTMLFilePath
                                    TagSetFileInfo.Tag = New List(Of csCore.TagInfo)
                                    ' The retry builds tags exactly as the first attempt does, so
                                    ' changes to the tag rules must be made in both places.
                                    Select Case TagImportOption
                                        Case "1"
                                            If TagConvertOption = "1" Then
                                                'タグの名称を変換する
                                                For Each TagData In Info.FileInfo.Tag
                                                    Dim MatchFlg As Boolean = False
                                                    For Each ConvInfo In ImportList
                                                        If TagData.TagName = ConvInfo.OldTagName Then
                                                            If ConvInfo.Import = True Then
                                                                If Len(ConvInfo.NewTagName) <> 0 Then
                                                                    TagInfo = New csCore.TagInfo
                                                                    TagInfo.TagName = ConvInfo.NewTagName
                                                                    TagSetFileInfo.Tag.Add(TagInfo)
                                                                Else
                                                                    TagInfo = New csCore.TagInfo
                                                                    TagInfo.TagName = TagData.TagName
                                                                    TagSetFileInfo.Tag.Add(TagInfo)
                                                                End If
                                                            End If
                                                            MatchFlg = True
                                                            Exit For
                                                        End If
                                                    Next
                                                    If MatchFlg = False Then
                                                        If RemoveList.Count <> 0 Then
                                                            For z = 0 To RemoveList.Count - 1
                                                                If RemoveList(z).TagName = TagData.TagName Then
                                                                    If RemoveList(z).Remove = False Then
                                                                        Exit For
                                                                    Else
                                                                        MatchFlg = True
                                                                        Exit For
                                                                    End If
                                                                End If
                                                            Next
                                                        End If
                                                        If MatchFlg = False Then
                                                            TagInfo = New csCore.TagInfo
                                                            TagInfo.TagName = TagData.TagName
                                                            TagSetFileInfo.Tag.Add(TagInfo)
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                '元のタグをそのまま使う　変換先のタグがある場合はその名称を使う
                                                For Each TagData In Info.FileInfo.Tag
                                                    For Each ConvInfo In ImportList
                                                        If TagData.TagName = ConvInfo.OldTagName Then
                                                            If Len(ConvInfo.NewTagName) <> 0 Then
                                                                If ConvInfo.Import = True Then
                                                                    TagInfo = New csCore.TagInfo
                                                                    TagInfo.TagName = ConvInfo.NewTagName
                                                                    TagSetFileInfo.Tag.Add(TagInfo)
                                                                    Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        Case "2"
                                            '若しくは条件でタグが一致しているモノを除く
                                            For Each TagData In Info.FileInfo.Tag
                                                Dim MatchFlg As Boolean = False
                                                If RemoveList.Count <> 0 Then
                                                    For z = 0 To RemoveList.Count - 1
                                                        If RemoveList(z).TagName = TagData.TagName Then
                                                            If RemoveList(z).Remove = False Then
                                                                Exit For
                                                            Else
                                                                MatchFlg = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                                If MatchFlg = False Then
                                                    TagInfo = New csCore.TagInfo
                                                    TagInfo.TagName = TagData.TagName
                                                    TagSetFileInfo.Tag.Add(TagInfo)
                                                End If
                                            Next
                                        Case "3"
                                            'なにもしない
                                    End Select
                                    TagSetLists.Add(TagSetFileInfo)
                                    ' Errors in the retry are caught and ignored. The image then
                                    ' stays not Complete, adds no TagSetFileInfo, and the loop
                                    ' moves on.
                                    Info.StatusFlg = csCore.StatusFlgInfo.Complete
                                Catch ex3 As Exception

                                End Try
                            Catch ex2 As Exception

                            End Try

                        End Try
                    End If
                    ' cnt counts every image visited, including skipped and failed ones, so the
                    ' progress bar ends at the number of items processed.
                    cnt += 1
                    frmS.Msg = "画像を一時領域に保存中・・・(" & cnt & " / " & MaxItem & ")"
                    frmS.PerformStep()
                    frmS.Refresh()
                Next

                frmS.Msg = "履歴情報を再読込中・・・"
                frmS.Refresh()
                ' The history list is reloaded once after all downloads, so the history written
                ' per image appears in the view.
                Me.LoadHistoryList()

            Catch ex As Exception

                ' An error outside the per-image handlers stops the loop and is shown. The Finally
                ' block still closes the splash form, and the files collected so far are still
                ' imported below.
                MessageBox.Show(ex.Message)

            Finally

                frmS.Close()
                frmS.Dispose()
                frmS = Nothing

            End Try

            ' Re-enabling happens after the splash form is gone, and in the reverse order of
            ' disabling.
            Me.Enabled = True
            Me.FindForm.Enabled = True

            ' An empty TagSetLists means nothing was downloaded, so no album import is started.
            ' Otherwise the album name and collected files go to the host form's
            ' ImportFilesMethod, which requires the parent form to be a csXBForm.
            If TagSetLists.Count = 0 Then
                MsgBox("保存された画像が無い為、インポートを中断します")
            Else
                DirectCast(Me.FindForm, csCore.Forms.csXBForm).ImportFilesMethod(AlbumName, TagSetLists, True)
            End If
            ' The host form is re-activated so focus returns to it after the dialogs and the
            ' splash window.
            Me.FindForm.Activate()

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Changing thumbnail size resets the scroll position to 0 before repainting so the layout is
    ''' rebuilt for the new size.
    ''' </summary>
    Private Sub rdoSIZE_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles rdoSIZE_3.Click, rdoSIZE_2.Click, rdoSIZE_1.Click

        Me.SetScrollBar(0, csCore.xbFindType.None)
        Me.pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Checking the box stores the current view in TempBmp before pointing CurrentBmp at BmpList;
    ''' unchecking restores TempBmp. Reversing the two steps would lose the filtered view.
    ''' </summary>
    Private Sub chkDISPALL_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles chkDISPALL.Click

        Dim EndFlg As Boolean

        If Me.chkDISPALL.Checked = True Then
            Me.TempBmp = Me.CurrentBmp
            Me.CurrentBmp = Me.BmpList
            EndFlg = False
        Else
            Me.CurrentBmp = Me.TempBmp
            EndFlg = True
        End If
        ' While the full list is shown, search, tabs and paging are disabled so they cannot
        ' replace CurrentBmp and break the TempBmp restore.
        Me.cobSEARCH_WORD.Enabled = EndFlg
        Me.cmdSEARCH.Enabled = EndFlg
        Me.TabControl1.Enabled = EndFlg
        Me.lsvPAGE.Enabled = EndFlg
        Me.SetScrollBar(0, csCore.xbFindType.None)
        Me.pnlVIEWBOARD.Refresh()

    End Sub

    Private Sub cmdALLSEL_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdALLSEL.Click

        ' Each visible index is marked selected through FileSelect, and the board is repainted
        ' once at the end instead of per item.
        If Me.CurrentBmp.Count = 0 Then
            Exit Sub
        End If
        For i As Integer = 0 To CurrentBmp.Count - 1
            Me.FileSelect(i, True, False)
        Next
        Me.pnlVIEWBOARD.Refresh()

    End Sub

    Private Sub cmdALLCLR_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdALLCLR.Click

        ' Works like select-all but passes False to clear each visible item, again with a single
        ' repaint at the end.
        If Me.CurrentBmp.Count = 0 Then
            Exit Sub
        End If
        For i As Integer = 0 To CurrentBmp.Count - 1
            Me.FileSelect(i, False, False)
        Next
        Me.pnlVIEWBOARD.Refresh()

    End Sub

    Private Sub cmdTAGCONVERT_SET_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdTAGCONVERT_SET.Click

        ' The tag-convert dialog receives the convert list path, the full BmpList and the tag list
        ' from the first open form, cast to csXBForm. The dialog result triggers nothing further
        ' here.
        Dim frm As New NetDanbooruTagConvertForm
        frm.CurrentTagConvertPath = Me.CurrentTagConvertPath
        frm.BmpList = Me.BmpList
        frm.TagList = DirectCast(Application.OpenForms(0), csCore.Forms.csXBForm).CurrentTagList
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If

    End Sub

    Private Sub cmdTAGREMOVE_SET_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdTAGREMOVE_SET.Click

        ' The tag-remove dialog is set up the same way as the convert dialog, using the remove
        ' list path.
        Dim frm As New NetDanbooruTagRemoveForm
        frm.CurrentTagRemovePath = Me.CurrentTagRemovePath
        frm.BmpList = Me.BmpList
        frm.TagList = DirectCast(Application.OpenForms(0), csCore.Forms.csXBForm).CurrentTagList
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If

    End Sub

    Private Sub cobNetList_SelectedIndexChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cobNetList.SelectedIndexChanged

        ' Only a change made while the combo box is the active control is handled, so setting the
        ' selection from code does not re-initialise the control.
        If sender IsNot Me.ActiveControl Then
            Exit Sub
        End If

        ' The first NetLists entry whose Name equals the combo text sets NetID and calls InitForm.
        ' If no name matches, nothing changes.
        For Each c In csCore.GlobalResource.NetLists
            If Me.cobNetList.Text = c.Name Then
                Me.NetID = c.ID
                Me.InitForm()
                Exit For
            End If
        Next

    End Sub

    Private Sub cmdSearchOption_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cmdSearchOption.Click

        Dim frm As New NetDanbooruSearchOptionForm
        frm.CurrentSettingPath = Me.CurrentSettingPath
        ' Only after OK are the two option words re-read from the settings file at
        ' CurrentSettingPath, so Cancel keeps the previous values.
        If frm.ShowDialog() = DialogResult.OK Then
            Me.OptionWord1 = csCore.CatalogModules.ReadConfig(CurrentSettingPath, "Option Word 1")
            Me.OptionWord2 = csCore.CatalogModules.ReadConfig(CurrentSettingPath, "Option Word 2")
        End If

    End Sub

#Region "内部クラス(構造体)"

    ''' <summary>
    ''' Pairs a URL with an associated value as two plain string fields.
    ''' </summary>
    Private Structure LinkInfo
        Public URL As String
        Public Value As String
    End Structure

    ''' <summary>
    ''' Pairs a page number with its page string.
    ''' </summary>
    Private Structure PageInfo
        Public PageNo As Integer
        Public Page As String
    End Structure

#End Region

End Class
