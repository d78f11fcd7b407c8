' Implements the main form's tag maintenance, trash emptying, thumbnail rebuilding and the menu
' entries that open manager dialogs. Tag replacement and deletion both read the per-tag index file
' under the index folder and load each referenced album's catalog.xif once. They edit the matching
' file element's tag children in memory, save every loaded catalog, then update the shared tag
' list and delete the index file. Manager openers hand the form's shared lists to a dialog, take
' them back when it closes and write them to the project data folder. Long operations share the
' frmSplash field for progress and clear it afterwards.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports csCore

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "メソッド"

    ''' <summary>
    ''' タグの置き換えをおこないます
    ''' </summary>
    ''' <param name="LibraryPath">対象のライブラリ</param>
    ''' <param name="IndexPath">インデックスフォルダ</param>
    ''' <param name="OldTagID">置き換え元タグID</param>
    ''' <param name="OldTagName">置き換え元タグ</param>
    ''' <param name="NewTagName">置き換え後タグ</param>
    ''' <param name="TagLists">タグ情報を保持するリストの参照</param>
    Private Sub TagReplace(ByVal LibraryPath As String, ByVal IndexPath As String, ByVal OldTagID As String, ByVal OldTagName As String, ByVal NewTagName As String, ByRef TagLists As System.Collections.Generic.List(Of TagInfo))
        ' Every exception is caught and shown as a message. Catalogs are saved only after the
        ' whole index has been walked, so a failure while reading leaves every file on disk
        ' unchanged. A failure inside the save loop leaves the catalogs written up to that point
        ' saved.
        Try
            ' The old tag's index file lists each file carrying the tag as a file element with
            ' AlbumID and FileName attributes. Without it nothing can be located, so the method
            ' stops before touching the list or any catalog.
            Dim CatalogPath As String = IndexPath & "/tag/" & OldTagID & ".xif"
            If System.IO.File.Exists(CatalogPath) = False Then
                MsgBox("インデックスファイルが見つかりません" & vbNewLine & "処理を中断します")
                Exit Sub
            End If
            Dim TagIndex As Integer = GetTagInfoIndex(NewTagName, TagLists)
            If TagIndex = -1 Then
                '置き換え後のタグがライブラリに存在しない場合置き換え後のタグを追加する
                TagAdd(NewTagName, TagLists)
            End If
            ' The index is looked up again after a possible TagAdd, so it refers to the new tag's
            ' entry after any addition. If it were still -1, the TagLists(TagIndex) access below
            ' would throw and the catch would report it.
            TagIndex = GetTagInfoIndex(NewTagName, TagLists)
            Dim NewTagID As String = GetTagID(TagLists, NewTagName)
            ' ncTag gathers the count of files that newly receive the new tag. It is stored back
            ' into TagLists(TagIndex) only after all catalogs have been processed.
            Dim ncTag As TagInfo = TagLists(TagIndex)

            ' Docs and AlbumLists are parallel lists: the catalog for AlbumLists(i) is Docs(i),
            ' and the save loop relies on this to rebuild each path. Each album's catalog is
            ' loaded at most once, so edits to several files in one album build up in a single
            ' document.
            Dim Docs As New System.Collections.Generic.List(Of XmlDocument)
            Dim AlbumLists As New List(Of String)

            Dim Doc As New XmlDocument
            Doc.Load(CatalogPath)

            ' The node list comes from the index document before Doc is reused below for album
            ' catalogs, so the outer loop keeps walking the index entries.
            Dim TagNodes As XmlNodeList = Doc.Item("root").GetElementsByTagName("file")
            Dim TagNode As XmlNode
            For Each TagNode In TagNodes
                Dim AlbumID As String = TagNode.Attributes.GetNamedItem("AlbumID").Value
                If AlbumLists.Contains(AlbumID) = True Then
                    'すでに処理済み
                Else
                    'リストに追加
                    AlbumLists.Add(AlbumID)
                    Dim tDoc As New XmlDocument
                    ' The catalog path is LibraryPath/AlbumID/catalog.xif. A missing or unreadable
                    ' catalog throws and aborts the whole replacement before anything is saved.
                    tDoc.Load(LibraryPath & "/" & AlbumID & "/catalog.xif")
                    Docs.Add(tDoc)
                End If
                ' IndexOf gives the cache slot whether the album was just added or was seen for an
                ' earlier entry.
                Dim xIndex As Integer = AlbumLists.IndexOf(AlbumID)
                Doc = Docs(xIndex)

                Dim SourceNodes As XmlNodeList = Doc.Item("root").GetElementsByTagName("file")
                Dim SourceNode As XmlNode
                For Each SourceNode In SourceNodes

                    ' Only the first file element whose Name equals the index entry's FileName is
                    ' edited, because the Exit For at the end of this block stops the search. An
                    ' index entry with no matching file element changes nothing.
                    If SourceNode.Attributes.GetNamedItem("Name").Value = TagNode.Attributes.GetNamedItem("FileName").Value Then

                        '置き換えタグが付与されているものに対する処理
                        Dim newE As Boolean = False
                        Dim OldE As Boolean = False

                        Dim TagChildNode As XmlNode

                        '■■■［事実情報チェック］■■■

                        '事実情報にnewTagが登録されているか？
                        '事実情報にoldTagが登録されているか？
                        For Each TagChildNode In SourceNode.ChildNodes
                            If TagChildNode.Name = "tag" Then

                                ' Both flags use exact, case-sensitive comparison and look only at
                                ' children named tag.
                                If StrComp(TagChildNode.InnerText, OldTagName, CompareMethod.Binary) = 0 Then OldE = True
                                If StrComp(TagChildNode.InnerText, NewTagName, CompareMethod.Binary) = 0 Then newE = True

                            End If
                        Next

                        '■■■［置き換えF >> 事実情報処理］■■■

                        '事実情報にnewTagが登録されている場合
                        If newE = True Then
                            '■対象ファイルにnewTagが存在している場合
                            '>> oldTagを事実情報から削除する
                            For Each TagChildNode In SourceNode.ChildNodes
                                ' This is the case where the file already has the new tag. The old
                                ' tag child is dropped so the tag is not duplicated, and the new
                                ' tag's count is not raised because this file already counted.
                                ' Exit For is required because the child collection changes while
                                ' it is being enumerated. This loop matches on text alone, not on
                                ' the element name.
                                If StrComp(TagChildNode.InnerText, OldTagName, CompareMethod.Binary) = 0 Then
                                    SourceNode.RemoveChild(TagChildNode)
                                    Exit For
                                End If
                            Next
                        Else
                            '■対象ファイルにnewTagが存在しない場合（）
                            '>> 事実情報にnewTagを追加する
                            '>> oldTagを事実情報から削除する
                            If OldE = True Then
                                ' This is the case where only the old tag is present. It is
                                ' renamed in place, so it keeps its position among the children,
                                ' and the file is added to the new tag's index. If neither tag is
                                ' present, nothing changes.
                                For Each TagChildNode In SourceNode.ChildNodes
                                    If StrComp(TagChildNode.InnerText, OldTagName, CompareMethod.Binary) = 0 Then
                                        TagChildNode.InnerText = NewTagName

                                        ' The csFileInfo identifies this file for the new tag's
                                        ' index by album id and by the catalog element's Name
                                        ' attribute.
                                        Dim c As New csFileInfo
                                        c.InfoType = csCore.csFileInfoType.Tag
                                        c.AlbumId = AlbumID
                                        c.FileName = SourceNode.Attributes.GetNamedItem("Name").Value
                                        TagIndexCatalogAdd(IndexPath, TagLists, NewTagName, c, Nothing)
                                        ' Example: if three indexed files had only the old tag and
                                        ' two had both tags, the new tag's count rises by three.
                                        ncTag.Count = ncTag.Count + 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        Exit For
                    End If
                Next
                Docs(xIndex) = Doc
            Next

            If Docs.Count <> 0 Then
                Dim v As Integer
                For v = 0 To Docs.Count - 1
                    ' Each loaded catalog is written back to the path it was read from, using the
                    ' matching AlbumLists entry.
                    Dim CatalogFilePath As String = LibraryPath & "/" & AlbumLists(v) & "/catalog.xif"
                    Docs(v).Save(CatalogFilePath)
                Next
            End If
            Docs = Nothing

            ' This write-back must come before the old tag is removed from the list. That removal
            ' can shift later entries, and TagIndex would then point at the wrong tag.
            TagLists(TagIndex) = ncTag

            ' Only the first entry whose TagName matches OldTagName under StrComp is removed. Exit
            ' For ends the enumeration immediately after the list is modified.
            If TagLists.Count <> 0 Then
                Dim otag As TagInfo
                For Each otag In TagLists
                    If StrComp(otag.TagName, OldTagName) = 0 Then
                        TagLists.Remove(otag)
                        Exit For
                    End If
                Next
            End If

            ' The old index file is deleted last, after all catalogs are saved. Kill throws if it
            ' fails, and the catch reports that.
            Kill(CatalogPath)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Removes one tag from every file listed in its index file, using the same traversal and
    ''' per-album catalog cache as TagReplace. TagID only names the index file, while TagName is
    ''' what gets matched in the catalogs and in TagLists.
    ''' </summary>
    Private Sub TagDelete(ByVal LibraryPath As String, ByVal IndexPath As String, ByVal TagID As String, ByVal TagName As String, ByRef TagLists As System.Collections.Generic.List(Of TagInfo))
        Try

            Dim CatalogPath As String = IndexPath & "/tag/" & TagID & ".xif"
            If System.IO.File.Exists(CatalogPath) = False Then
                MsgBox("インデックスファイルが見つかりません" & vbNewLine & "処理を中断します")
                Exit Sub
            End If

            Dim Docs As New System.Collections.Generic.List(Of XmlDocument)
            Dim AlbumLists As New List(Of String)

            Dim Doc As New XmlDocument
            Doc.Load(CatalogPath)

            Dim TagNodes As XmlNodeList = Doc.Item("root").GetElementsByTagName("file")
            Dim TagNode As XmlNode
            For Each TagNode In TagNodes
                Dim AlbumID As String = TagNode.Attributes.GetNamedItem("AlbumID").Value
                If AlbumLists.Contains(AlbumID) = True Then
                    'すでに処理済み
                Else
                    'リストに追加
                    AlbumLists.Add(AlbumID)
                    Dim tDoc As New XmlDocument
                    ' A missing album catalog throws here and aborts the deletion before any
                    ' catalog is saved.
                    tDoc.Load(LibraryPath & "/" & AlbumID & "/catalog.xif")
                    Docs.Add(tDoc)
                End If
                Dim xIndex As Integer = AlbumLists.IndexOf(AlbumID)
                Doc = Docs(xIndex)

                Dim SourceNodes As XmlNodeList = Doc.Item("root").GetElementsByTagName("file")
                Dim SourceNode As XmlNode
                For Each SourceNode In SourceNodes

                    '削除タグが付与されているものに対する処置
                    If SourceNode.Attributes.GetNamedItem("Name").Value = TagNode.Attributes.GetNamedItem("FileName").Value Then

                        Dim TagChildNode As XmlNode
                        ' Unlike the removal branch in TagReplace, this loop checks the element
                        ' name, so only tag children can be removed. Exit For follows the removal
                        ' because the child collection has changed.
                        For Each TagChildNode In SourceNode.ChildNodes
                            If TagChildNode.Name = "tag" Then
                                If StrComp(TagChildNode.InnerText, TagName, CompareMethod.Binary) = 0 Then
                                    SourceNode.RemoveChild(TagChildNode)
                                    Exit For
                                End If
                            End If
                        Next

                        ' The search stops at the first file element with the indexed name.
                        Exit For
                    End If
                Next
                Docs(xIndex) = Doc
            Next

            ' Every loaded catalog is saved, including one where no element matched, which is
            ' rewritten unchanged.
            If Docs.Count <> 0 Then
                Dim v As Integer
                For v = 0 To Docs.Count - 1
                    Dim CatalogFilePath As String = LibraryPath & "/" & AlbumLists(v) & "/catalog.xif"
                    Docs(v).Save(CatalogFilePath)
                Next
            End If
            Docs = Nothing

            ' Only the first matching entry is removed. No count update is needed because the
            ' entry itself is dropped.
            If TagLists.Count <> 0 Then
                Dim otag As TagInfo
                For Each otag In TagLists
                    If StrComp(otag.TagName, TagName, CompareMethod.Binary) = 0 Then
                        TagLists.Remove(otag)
                        Exit For
                    End If
                Next
            End If

            ' The index file is removed only after the catalogs and the list are updated.
            Kill(CatalogPath)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' タグ単位の操作メニューを表示します
    ''' </summary>
    Private Sub tsmTAG_OPTION_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmTAG_OPTION.Click

        ' Both lists must be non-empty because the index stored in the context menu's Tag is used
        ' to pick an item from dsCurrentBmp.
        If TagList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub
        ' The value handed to the dialog as TagID is the album id of the item whose index
        ' ctmTAG.Tag holds.
        Dim TagID As String = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumId
        Dim oForm As New TagOptionForm
        oForm.LibraryPath = CurrentProjectLibraryFolder
        oForm.TagGroupList = Me.TagGroupList
        oForm.TagList = TagList
        oForm.TagID = TagID
        ' Nothing is saved or redrawn if the dialog is cancelled. On OK, TagList as it now stands
        ' is written to the project data folder and the board is redrawn.
        If oForm.ShowDialog() <> DialogResult.OK Then Exit Sub

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Processing = True

        Me.SaveState(xbFindType.Tag, Nothing)

        ProjectEdit.WriteTagInfo(CurrentProjectDataFolder, TagList)

        Me.pnlVIEWBOARD.Refresh()

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Processing = False

    End Sub

#Region "ゴミ箱処理"

    ''' <summary>
    ''' ゴミ箱を空にします
    ''' </summary>
    Private Function TrushClear() As Boolean
        ' Deletes the trash contents in three passes: the files in each data subfolder, the
        ' library tree together with its mirrored paths under thumb, and whatever remains in the
        ' trash thumb tree. Returns True on completion. Any exception closes the splash, shows the
        ' message and returns False, and files deleted so far stay deleted.
        Try
            Const LibraryPathName As String = "library"

            Dim pCount As Integer
            Dim fCount As Integer

            fCount = 0
            pCount = 0
            ' This counting pass only sizes the progress bar. It adds one per image file, one per
            ' file in each album subfolder, one per such subfolder, one per album folder and one
            ' per top folder. Example: one top folder with one album of 3 images and a subfolder
            ' of 2 files gives 3 + 2 + 1 + 1 + 1 = 8.
            For Each SourceFolderPath As String In Directory.GetDirectories(CurrentProjectTrushFolder & "/" & LibraryPathName)
                For Each SourceAlbumFolderPath As String In Directory.GetDirectories(SourceFolderPath)
                    For Each SourceImageFileName As String In Directory.GetFiles(SourceAlbumFolderPath)
                        pCount += 1
                    Next
                    For Each SourceMipFolderPath As String In Directory.GetDirectories(SourceAlbumFolderPath)
                        For Each SourceMipFileName As String In Directory.GetFiles(SourceMipFolderPath)
                            pCount += 1
                        Next
                        pCount += 1
                    Next
                    pCount += 1
                Next
                pCount += 1
            Next

            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = pCount
            frmSplash.Text = "ゴミ箱のファイルを削除しています"
            frmSplash.Msg = "ゴミ箱のファイルを削除しています"
            frmSplash.Show(Me)

            ' The data folder is optional. Files in its subfolders are deleted, but the subfolders
            ' themselves are kept.
            If Directory.Exists(CurrentProjectTrushFolder & "/data") = True Then
                For Each TagPath As String In Directory.GetDirectories(CurrentProjectTrushFolder & "/data")
                    Dim TagFileName As String
                    For Each TagFileName In Directory.GetFiles(TagPath)
                        File.Delete(TagFileName)
                    Next
                Next
            End If

            ' Each library path is mirrored under thumb by replacing the folder name in the path
            ' string. A file and its thumbnail are therefore deleted together, and each thumb
            ' folder is removed right after its library counterpart.
            For Each SourceFolderPath As String In Directory.GetDirectories(CurrentProjectTrushFolder & "/" & LibraryPathName)
                For Each SourceAlbumFolderPath As String In Directory.GetDirectories(SourceFolderPath)
                    For Each SourceImageFileName As String In Directory.GetFiles(SourceAlbumFolderPath)

                        frmSplash.PerformStep()

                        File.Delete(SourceImageFileName)
                        File.Delete(Replace(SourceImageFileName, LibraryPathName, "thumb"))

                        fCount += 1

                    Next

                    frmSplash.PerformStep()

                    ' Directory.Delete without the recursive flag succeeds only on an empty
                    ' folder, so files go before their album folder and albums before their
                    ' parent. Any folder that is not empty raises an IOException, which ends the
                    ' method with False.
                    Directory.Delete(SourceAlbumFolderPath)
                    Directory.Delete(Replace(SourceAlbumFolderPath, LibraryPathName, "thumb"))
                    fCount += 1

                Next

                frmSplash.PerformStep()

                Directory.Delete(SourceFolderPath)
                Directory.Delete(Replace(SourceFolderPath, LibraryPathName, "thumb"))
                fCount += 1

            Next

            'ゴミ箱のサムネイル、mipファイルを削除する
            For Each SourceFolderPath As String In Directory.GetDirectories(CurrentProjectTrushFolder & "/thumb")
                ' Anything under thumb that the library pass did not remove, such as thumbnails
                ' with no library counterpart, is deleted here with one progress step per file and
                ' folder.
                For Each SourceAlbumFolderPath As String In Directory.GetDirectories(SourceFolderPath)
                    For Each SourceImageFileName As String In Directory.GetFiles(SourceAlbumFolderPath)

                        frmSplash.PerformStep()

                        File.Delete(SourceImageFileName)
                        fCount += 1

                    Next

                    frmSplash.PerformStep()

                    Directory.Delete(SourceAlbumFolderPath)
                    fCount += 1

                Next

                frmSplash.PerformStep()

                Directory.Delete(SourceFolderPath)
                fCount += 1

            Next

            ' The splash is disposed and the shared field cleared, so the next operation creates a
            ' new one.
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing

            Return True

        Catch ex As Exception
            ' The Nothing check covers failures in the counting pass, such as a missing trash
            ' library folder, which happen before the splash is created.
            If frmSplash IsNot Nothing Then
                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing
            End If
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' コンテキストメニュー「ゴミ箱を空にする」をクリックしたときの処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    Private Sub ctmLIBRARY_TRUSH_CLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmLIBRARY_TRUSH_CLEAR.Click

        ' Confirmation and the clearing of trash view state happen in TrushClearExecute, which the
        ' Tools menu entry also calls.
        TrushClearExecute()

    End Sub

#End Region

#Region "各種ユーティリティー起動"

    ''' <summary>
    ''' アルバムマネージャを開きます
    ''' </summary>
    Private Sub ctmLIBRARY_ALBUM_MANAGER_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmLIBRARY_ALBUM_MANAGER.Click
        OpenAlbumManager()
    End Sub

    ''' <summary>
    ''' タグマネージャを開きます
    ''' </summary>
    Private Sub ctmLIBRARY_TAG_MANAGER_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmLIBRARY_TAG_MANAGER.Click
        OpenTagManager()
    End Sub

    ''' <summary>
    ''' キュー管理を開きます
    ''' </summary>
    Private Sub ctmLIBRARY_QUEUE_MANAGER_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmLIBRARY_QUEUE_MANAGER.Click
        OpenQueueManager()
    End Sub

    ''' <summary>
    ''' キーワードマネージャーを開きます
    ''' </summary>
    Private Sub ctmLIBRARY_KEYWORD_MANAGER_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmLIBRARY_KEYWORD_MANAGER.Click
        OpenKeywordManager()
    End Sub

#End Region

#Region "メニューバーからのユーティリティ起動"

    ''' <summary>
    ''' Each opener in this region hands the form's current lists to a modal dialog and reads them
    ''' back once ShowDialog returns, whatever the dialog result. It then writes them to the project
    ''' data folder, so closing a dialog always saves.
    ''' </summary>
    Private Sub OpenAlbumGroupManager()
        '選択アルバムグループグループの設定

        Dim oForm As New AlbumGroupManagerForm
        oForm.AlbumGroupList = AlbumGroupList
        oForm.ShowDialog()
        AlbumGroupList = oForm.AlbumGroupList
        csCore.ProjectEdit.WriteAlbumGroupInfo(CurrentProjectDataFolder, AlbumGroupList)

    End Sub

    Private Sub OpenAlbumManager()

        '選択アルバムグループグループの設定
        Dim oForm As New AlbumManagerForm
        oForm.LibraryPath = CurrentProjectLibraryFolder
        ' The dialog also receives a settings file in the data folder. Both the group list and the
        ' album list are read back and saved.
        oForm.AlbumManagerSettingPath = CurrentProjectDataFolder & "/albummanager.xif"
        oForm.AlbumGroupList = AlbumGroupList
        oForm.AlbumList = AlbumList
        oForm.ShowDialog()
        AlbumGroupList = oForm.AlbumGroupList
        AlbumList = oForm.AlbumList

        csCore.ProjectEdit.WriteAlbumGroupInfo(CurrentProjectDataFolder, AlbumGroupList)
        csCore.ProjectEdit.WriteAlbumInfo(CurrentProjectDataFolder, AlbumList)

    End Sub

    Private Sub OpenTagGroupManager()

        Dim oForm As New TagGroupManagerForm
        oForm.TagGroupList = TagGroupList
        oForm.ShowDialog()
        TagGroupList = oForm.TagGroupList
        ProjectEdit.WriteTagGroupInfo(CurrentProjectDataFolder, TagGroupList)

    End Sub

    Private Sub OpenTagManager()

        Dim oForm As New TagManagerForm
        ' Same pattern as the album manager: a settings path in the data folder, and both the tag
        ' groups and the tags read back and saved.
        oForm.TagManagerSettingPath = CurrentProjectDataFolder & "/tagmanager.xif"
        oForm.TagGroupList = TagGroupList
        oForm.TagList = TagList
        oForm.ShowDialog()
        TagGroupList = oForm.TagGroupList
        TagList = oForm.TagList

        ProjectEdit.WriteTagGroupInfo(CurrentProjectDataFolder, TagGroupList)
        ProjectEdit.WriteTagInfo(CurrentProjectDataFolder, TagList)

    End Sub

    Private Sub OpenQueueManager()

        Dim oForm As New QueueManagerForm
        ' Queue groups and queues follow the same read-back-and-save pattern with their own
        ' settings file.
        oForm.QueueManagerSettingPath = CurrentProjectDataFolder & "/queuemanager.xif"
        oForm.QueueGroupList = QueueGroupList
        oForm.QueueList = QueueList
        oForm.ShowDialog()
        QueueGroupList = oForm.QueueGroupList
        QueueList = oForm.QueueList

        ProjectEdit.WriteQueueGroupInfo(CurrentProjectDataFolder, QueueGroupList)
        ProjectEdit.WriteQueueInfo(CurrentProjectDataFolder, QueueList)

    End Sub

    Private Sub OpenKeywordManager()

        Dim oForm As New KeywordManagerForm
        oForm.KeywordList = KeywordList
        oForm.ShowDialog()
        KeywordList = oForm.KeywordList

        ProjectEdit.WriteKeywordInfo(CurrentProjectDataFolder, KeywordList)

    End Sub

    ''' <summary>
    ''' This dialog opens modeless with this form as owner, so nothing is read back or saved here.
    ''' It receives the keymap folder, the current keymap file and this form's tag list.
    ''' </summary>
    Private Sub OpenTagKeymapManager()

        Dim oForm As New TagKeymapManagerForm

        oForm.OwnerForm = Me
        oForm.ProjectPath = Me.CurrentProjectPath
        oForm.TagKeymapPath = CurrentProjectTagKeymapFolder
        oForm.CurrentFilePath = CurrentTagKeymapFileName
        oForm.TagKeymapList = Me.TagKeymapList
        oForm.TagList = Me.TagList
        oForm.Show(Me)

    End Sub

    ''' <summary>
    ''' Same modeless pattern as the keymap manager, applied to the tag clicker folder, file and
    ''' list.
    ''' </summary>
    Private Sub OpenTagClickerManager()

        Dim oForm As New TagClickerManagerForm

        oForm.OwnerForm = Me
        oForm.ProjectPath = Me.CurrentProjectPath
        oForm.TagClickerPath = CurrentProjectTagClickerFolder
        oForm.CurrentFilePath = CurrentTagClickerFileName
        oForm.TagClickerList = Me.TagClickerList
        oForm.TagList = Me.TagList
        oForm.Show(Me)

    End Sub

    Private Sub mnuTOOL_LIBRARY_ALBUM_CHECK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_LIBRARY_ALBUM_CHECK.Click

        ' Only the album list is read back and persisted; album groups are left untouched.
        Dim oForm As New AlbumCheckForm
        oForm.AlbumList = AlbumList
        oForm.LibraryPath = CurrentProjectLibraryFolder
        oForm.ShowDialog()
        AlbumList = oForm.AlbumList
        ProjectEdit.WriteAlbumInfo(CurrentProjectDataFolder, AlbumList)

    End Sub

    Private Sub mnuTOOL_ALBUM_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_ALBUM_MANAGER.Click
        OpenAlbumManager()
    End Sub

    Private Sub mnuTOOL_TAG_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_TAG_MANAGER.Click
        OpenTagManager()
    End Sub

    Private Sub mnuTOOL_QUEUE_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_QUEUE_MANAGER.Click
        OpenQueueManager()
    End Sub

    Private Sub mnuTOOL_KEYWORD_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_KEYWORD_MANAGER.Click
        OpenKeywordManager()
    End Sub

    Private Sub mnuTOOL_ALBUMGROUP_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_ALBUMGROUP_MANAGER.Click
        OpenAlbumGroupManager()
    End Sub

    Private Sub mnuTOOL_TAGGROUP_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_TAGGROUP_MANAGER.Click
        OpenTagGroupManager()
    End Sub

    Private Sub mnuTOOL_LIBRARY_TRUSH_CLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_LIBRARY_TRUSH_CLEAR.Click

        TrushClearExecute()

    End Sub

    ''' <summary>
    ''' Asks first, with Cancel as the default button, and disables the form while files are
    ''' deleted. The saved trash states are dropped, and a trash view is cleared, whether or not
    ''' TrushClear succeeded. The form is then re-enabled, activated and redrawn.
    ''' </summary>
    Private Sub TrushClearExecute()

        'ゴミ箱を空にする
        '設定ファイルに記録されたゴミ箱アルバム情報を破棄する
        '最新アルバム（ゴミ箱を含む）を更新する
        If MsgBox("ゴミ箱を空にします。よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

        Me.Enabled = False
        TrushClear()

        ' All three trash find types are discarded because their stored results can point at files
        ' that no longer exist.
        DeleteState(xbFindType.Trush)
        DeleteState(xbFindType.TrushSub)
        DeleteState(xbFindType.TrushFile)

        'ゴミ箱表示中の場合
        If DisplayType = xbFindType.Trush OrElse DisplayType = xbFindType.TrushSub OrElse DisplayType = xbFindType.TrushFile Then
            ' The board is cleared only when a trash view is showing; other views keep their
            ' content.
            ClearDisp()
        End If

        Me.Enabled = True
        Me.Activate()
        Me.pnlVIEWBOARD.Refresh()

    End Sub

    Private Sub tsmLIBRARY_EXPORT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmLIBRARY_EXPORT.Click

        OpenExport()
    End Sub

    Private Sub mnuHELP_APPINFO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHELP_APPINFO.Click

        OpenAppInfoForm()

    End Sub

    Private Sub mnuMODE_LIBRARY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMODE_LIBRARY.Click

        ChangeDisplayMode(xbDisplayMode.Library)

    End Sub

    Private Sub mnuMODE_VIEWER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMODE_VIEWER.Click

        If DisplayMode = xbDisplayMode.Library Then
            ' Widths are captured only while the library layout is showing, and only for panels
            ' that are not hidden. Moving between the other modes therefore keeps the last
            ' library widths.
            If LibraryViewVisibleType <> xbLibraryViewVisibleType.Hidden Then
                LeftContainerWidth = CInt(Me.TableLayoutPanel3.ColumnStyles(LeftContainerIndex).Width)
            End If
            If FileInfoViewVisibleType <> xbFileInfoViewVisibleType.Hidden Then
                RightContainerWidth = CInt(Me.TableLayoutPanel3.ColumnStyles(RightContainerIndex).Width)
            End If
        End If
        ChangeDisplayMode(xbDisplayMode.Viewer)

    End Sub

    Private Sub mnuMODE_DANBOORU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMODE_DANBOORU.Click

        ' Captures the library column widths under the same rules as the viewer handler before
        ' switching modes.
        If DisplayMode = xbDisplayMode.Library Then
            If LibraryViewVisibleType <> xbLibraryViewVisibleType.Hidden Then
                LeftContainerWidth = CInt(Me.TableLayoutPanel3.ColumnStyles(LeftContainerIndex).Width)
            End If
            If FileInfoViewVisibleType <> xbFileInfoViewVisibleType.Hidden Then
                RightContainerWidth = CInt(Me.TableLayoutPanel3.ColumnStyles(RightContainerIndex).Width)
            End If
        End If
        ChangeDisplayMode(xbDisplayMode.Danbooru)

    End Sub

    Private Sub mnuMODE_EXPLORER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ChangeDisplayMode(xbDisplayMode.Explorer)

    End Sub

#End Region

#Region "コンテキストメニュー"

    ''' <summary>
    ''' 選択項目のサムネイル更新を行います
    ''' </summary>
    Private Sub tsmiTHUMBNAIL_UPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTHUMBNAIL_UPD.Click

        ' Rebuilds thumbnails for each selected item. Each source image is loaded, scaled to the
        ' project thumbnail size, saved as JPEG under the thumb path, and swapped in as the item's
        ' displayed bitmap.
        If SelectedItemCount = 0 Then
            MsgBox("サムネイルを更新する画像を選択してください")
            Exit Sub
        End If

        'メッセージ
        If MsgBox("選択されているファイル(" & SelectedItemCount & "個)のサムネイルを更新します。よろしいですか？", CType(vbOKCancel + vbDefaultButton2, MsgBoxStyle)) = vbCancel Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim AlbumFolder As String = ""
        frmSplash = New SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = SelectedItemCount
        frmSplash.Text = "サムネイル更新中"
        frmSplash.Show(Me)

        Dim ic As Integer = 1

        ' The keys of SelectedItem are indexes into dsCurrentBmp. DoEvents lets the splash repaint
        ' between items because the work runs on the UI thread.
        For Each b As Object In SelectedItem.Keys
            Application.DoEvents()
            frmSplash.PerformStep()
            frmSplash.Msg = "サムネイルを更新しています( " & ic & " / " & SelectedItemCount & " )"

            AlbumFolder = dsCurrentBmp(CInt(b)).FileInfo.AlbumId
            ' The source file is opened read-only. Embedded colour management and image validation
            ' are requested, so a file that cannot be decoded fails at the load below.
            Dim org As New System.IO.FileStream(dsCurrentBmp(CInt(b)).FileInfo.FolderPath & "/" & dsCurrentBmp(CInt(b)).FileInfo.FileName, IO.FileMode.Open, IO.FileAccess.Read)
            Dim oImage As Drawing.Bitmap
            Try
                oImage = CType(Drawing.Bitmap.FromStream(org, True, True), Drawing.Bitmap)
            Catch ex As Exception
                ' A load failure restores the cursor, closes the splash and ends the whole update.
                ' Items processed before it keep their new thumbnails.
                org.Close()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing
                Me.pnlVIEWBOARD.Refresh()
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
            org.Close()

            Dim cSize As Drawing.Size
            Dim nWidth, nHeight As Integer
            Dim oBmp As Drawing.Bitmap

            ' GetResize computes the target size from the configured thumbnail size and the source
            ' size. That result sets both the new bitmap's dimensions and the draw rectangle.
            cSize = ImageModules.GetResize(CurrentProjectThumbnailSize, oImage.Size, False)
            nWidth = cSize.Width
            nHeight = cSize.Height

            oBmp = New Drawing.Bitmap(nWidth, nHeight)

            Dim oGraph As Drawing.Graphics
            oGraph = Drawing.Graphics.FromImage(oBmp)

            oGraph.InterpolationMode = ThumbnailInterpolationMode
            oGraph.DrawImage(oImage, 0, 0, nWidth, nHeight)

            oImage.Dispose()

            Dim oThumbFolder As String

            ' The thumbnail folder is the source folder with every occurrence of library replaced
            ' by thumb. It is created if it does not exist yet.
            oThumbFolder = Replace(dsCurrentBmp(CInt(b)).FileInfo.FolderPath, "library", "thumb")

            If Directory.Exists(oThumbFolder) = False Then Directory.CreateDirectory(oThumbFolder)

            Dim oEncoder As System.Drawing.Imaging.ImageCodecInfo
            Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter
            Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters

            'Jpegエンコーダを取得
            myEncoderParameters = New System.Drawing.Imaging.EncoderParameters(1)

            ' The JPEG quality comes from the project settings and is converted to Long, the type
            ' the Quality encoder parameter takes.
            myEncoderParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CLng(CurrentProjectThumbnailQuality))
            myEncoderParameters.Param(0) = myEncoderParameter

            ' The save path applies the same library-to-thumb replacement to the full file path.
            ' The thumbnail therefore keeps the source file name even though it is encoded as
            ' JPEG.
            oEncoder = ImageModules.GetEncoderJpeg()

            'Jpeg形式で保存
            oBmp.Save(Replace(dsCurrentBmp(CInt(b)).FileInfo.FolderPath & "/" & dsCurrentBmp(CInt(b)).FileInfo.FileName, "library", "thumb"), oEncoder, myEncoderParameters)

            oGraph.Dispose()

            'oImageからロックを全開放する
            Call ImageModules.ImageClose(dsCurrentBmp(CInt(b)).SourceBmp)
            Call ImageModules.ImageClose(dsCurrentBmp(CInt(b)).ThumbBmp)

            ' The old source and thumbnail bitmaps are released first, then the new thumbnail
            ' becomes SourceBmp and ThumbSize is reset to 0.
            dsCurrentBmp(CInt(b)).SourceBmp = oBmp
            dsCurrentBmp(CInt(b)).ThumbSize = 0

            ic += 1

        Next

        ' Cleanup mirrors the failure path: default cursor, the splash closed and cleared, and the
        ' board redrawn.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing

        Me.pnlVIEWBOARD.Refresh()

    End Sub

#End Region

#Region "印刷"

    ''' <summary>
    ''' オンデマンド印刷フォームを表示します
    ''' </summary>
    Private Sub mnuFILE_PRINT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFILE_PRINT.Click
        OpenPrintForm()
    End Sub

#End Region

#End Region

End Class
