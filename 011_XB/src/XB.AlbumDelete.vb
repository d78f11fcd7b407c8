' Handles the album and tag actions of the view board's context menus, where the menu's Tag holds
' the index of the clicked item in dsCurrentBmp. The album actions recompute colour keys in an
' album's catalog.xif, rebuild that catalog from a temporary one, open the album folder, move the
' album's files to a timestamped trash folder, or edit album options. The long-running ones follow
' one pattern: ask for confirmation, set the wait cursor, disable the form, set Processing, and
' show a SplashForm that advances once per file. A Finally block then closes the splash, and the
' UI is restored after the Try. The tag actions look up files by tag name and either show them or
' pass them to an external program.
#Region "Imports"

Imports System.IO
Imports System.Xml

Imports csCore
Imports csCore.CoreModules
Imports csCore.CatalogModules
Imports csCore.ImageModules
Imports csCore.ProjectEdit
Imports csCore.csCoreModulesFile

#End Region

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "メンバー変数"

    ' Processing is built from its fuller copy in XB.Properties.vb.
    'Public Property Processing As Boolean

#End Region

#Region "デジタル暗室"

    ''' <summary>
    ''' For each catalog entry whose file exists, the "Key" attribute is rewritten as the truncated
    ''' per-channel average of nine sample pixels. For a 100x60 image the samples are (0,0), (0,59),
    ''' (25,15), (25,45), (50,30), (75,15), (75,45), (99,0) and (99,59).
    ''' </summary>
    Private Sub tsmALBUM_SYSTEMKEY_UPD3_Click(sender As Object, e As EventArgs) Handles tsmALBUM_SYSTEMKEY_UPD3.Click

        Dim strAlbumID As String
        Dim strAlbumName As String
        Dim strAlbumPath As String

        ' Exits when there is nothing to act on, because ctmALBUM.Tag is used as an index into
        ' dsCurrentBmp.
        If AlbumList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub

        strAlbumID = dsCurrentBmp(CInt(ctmALBUM.Tag)).FileInfo.AlbumId
        strAlbumName = GetAlbumName(CurrentProjectLibraryFolder, AlbumList, strAlbumID)

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not start the update.
        If MsgBox("選択されているアルバム(" & strAlbumName & ")のシステムキーを更新します。よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

        ' The form stays disabled because the loop calls DoEvents, and without this a click could
        ' start a second operation on the same catalog.
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        Processing = True

        Try
            Dim CountString As String = GetAlbumFileCount(CurrentProjectLibraryFolder, strAlbumID)

            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            ' The progress maximum is the album's reported file count, but entries whose file is
            ' missing never step, so the bar may not reach the end.
            frmSplash.prgMaximum = CInt(CountString)
            frmSplash.Text = "システムキー更新中"
            Call frmSplash.Show(Me)

            ' Starts at 1 so the message shows a 1-based position; after the loop, intLoopCon - 1
            ' is the number of existing files visited.
            Dim intLoopCon As Integer = 1

            strAlbumPath = CurrentProjectLibraryFolder & "/" & strAlbumID & "/catalog.xif"

            Dim xmlDataDocument As XmlDocument = New XmlDocument
            Call xmlDataDocument.Load(strAlbumPath)
            ' Only "file" elements directly under root are handled, and entries whose file is
            ' missing keep their old Key.
            For Each nodeFile As XmlNode In xmlDataDocument.Item("root")
                If nodeFile.Name = "file" Then
                    Dim strFilePath As String = CurrentProjectLibraryFolder & "/" & strAlbumID & "/" & nodeFile.Attributes.GetNamedItem("Name").Value
                    If File.Exists(strFilePath) Then
                        ' Lets the splash repaint between images, since all work runs on the UI
                        ' thread.
                        Application.DoEvents()
                        Call frmSplash.PerformStep()
                        frmSplash.Msg = "システムキーを更新しています(" & " " & intLoopCon & " / " & CountString & " )"
                        Dim bmpBase As Bitmap

                        Try
                            Dim halfWidth, halfHeight As Integer
                            Dim r As Integer = 0
                            Dim g As Integer = 0
                            Dim b As Integer = 0
                            Dim fs As New FileStream(strFilePath, FileMode.Open, FileAccess.Read)
                            ' The stream is closed as soon as the bitmap is built, so the sampling
                            ' below works only on the in-memory image.
                            bmpBase = CType(LoadImageFromStream(fs, True, True), Bitmap)
                            fs.Close()
                            ' Fix truncates the halves: a width of 101 gives halfWidth 50, and
                            ' width - 1 keeps the right-edge samples inside the bitmap.
                            halfWidth = Fix(bmpBase.Width / 2)
                            halfHeight = Fix(bmpBase.Height / 2)
                            r = CInt(bmpBase.GetPixel(0, 0).R) + bmpBase.GetPixel(0, bmpBase.Height - 1).R + _
                                bmpBase.GetPixel(Fix(halfWidth / 2), Fix(halfHeight / 2)).R + _
                                bmpBase.GetPixel(Fix(halfWidth / 2), halfHeight + (Fix(halfHeight / 2))).R + _
                                bmpBase.GetPixel(halfWidth, halfHeight).R + _
                                bmpBase.GetPixel(halfWidth + Fix(halfWidth / 2), Fix(halfHeight / 2)).R + _
                                bmpBase.GetPixel(halfWidth + Fix(halfWidth / 2), halfHeight + Fix(halfHeight / 2)).R + _
                                bmpBase.GetPixel(bmpBase.Width - 1, 0).R + bmpBase.GetPixel(bmpBase.Width - 1, bmpBase.Height - 1).R
                            g = CInt(bmpBase.GetPixel(0, 0).G) + bmpBase.GetPixel(0, bmpBase.Height - 1).G + _
                                bmpBase.GetPixel(Fix(halfWidth / 2), Fix(halfHeight / 2)).G + _
                                bmpBase.GetPixel(Fix(halfWidth / 2), halfHeight + Fix(halfHeight / 2)).G + _
                                bmpBase.GetPixel(halfWidth, halfHeight).G + _
                                bmpBase.GetPixel(halfWidth + Fix(halfWidth / 2), Fix(halfHeight / 2)).G + _
                                bmpBase.GetPixel(halfWidth + Fix(halfWidth / 2), halfHeight + Fix(halfHeight / 2)).G + _
                                bmpBase.GetPixel(bmpBase.Width - 1, 0).G + bmpBase.GetPixel(bmpBase.Width - 1, bmpBase.Height - 1).G
                            b = CInt(bmpBase.GetPixel(0, 0).B) + bmpBase.GetPixel(0, bmpBase.Height - 1).B + _
                                bmpBase.GetPixel(Fix(halfWidth / 2), Fix(halfHeight / 2)).B + _
                                bmpBase.GetPixel(Fix(halfWidth / 2), halfHeight + Fix(halfHeight / 2)).B + _
                                bmpBase.GetPixel(halfWidth, halfHeight).B + _
                                bmpBase.GetPixel(halfWidth + Fix(halfWidth / 2), Fix(halfHeight / 2)).B + _
                                bmpBase.GetPixel(halfWidth + Fix(halfWidth / 2), halfHeight + Fix(halfHeight / 2)).B + _
                                bmpBase.GetPixel(bmpBase.Width - 1, 0).B + bmpBase.GetPixel(bmpBase.Width - 1, bmpBase.Height - 1).B

                            ' Each channel sum is truncated after division. A red sum of 1000
                            ' gives 111, and the stored Key takes the form "111,87,40".
                            r = Fix(r / 9)
                            g = Fix(g / 9)
                            b = Fix(b / 9)
                            nodeFile.Attributes.GetNamedItem("Key").Value = r & "," & g & "," & b
                        Catch ex As Exception

                        End Try
                        Call ImageClose(bmpBase)
                        ' The counter advances for every existing file, even when the inner Catch
                        ' swallowed a load failure and the old Key was kept.
                        intLoopCon = intLoopCon + 1
                    End If
                End If
            Next
            ' The catalog is written back only after every entry is processed, so an exception in
            ' the loop leaves catalog.xif on disk unchanged.
            Call xmlDataDocument.Save(strAlbumPath)
            ' The album entry is read, its Count is set to the number of files visited, and it is
            ' written back at the same index.
            Dim tmp As AlbumInfo = AlbumList(GetAlbumIndex(AlbumList, strAlbumID))
            tmp.Count = intLoopCon - 1
            AlbumList(GetAlbumIndex(AlbumList, strAlbumID)) = tmp
        Catch ex As Exception
            Call MessageBox.Show(ex.Message)
        Finally
            ' The splash is not yet there when the album's catalog could not be counted.
            If Not IsNothing(frmSplash) Then
                Call frmSplash.Close()
                Call frmSplash.Dispose()
            End If
            frmSplash = Nothing
        End Try

        ' This restore runs after the Try whether the update succeeded or failed.
        Me.Cursor = Cursors.Default
        Me.Enabled = True
        Processing = False
        Call Me.Activate()
        Call pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds the album catalog by copying only entries whose file exists. Each entry is read
    ''' with GetFileInfo and written into a fresh catalog, so entries for missing files are dropped.
    ''' </summary>
    Private Sub tsmALBUM_CATALOG_REBUILD_Click(sender As Object, e As EventArgs) Handles tsmALBUM_CATALOG_REBUILD.Click

        Dim strAlbumId As String
        Dim strAlbumName As String
        Dim strCountString As String

        If AlbumList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub

        strAlbumId = dsCurrentBmp(CInt(ctmALBUM.Tag)).FileInfo.AlbumId
        strAlbumName = GetAlbumName(CurrentProjectLibraryFolder, AlbumList, strAlbumId)

        If MsgBox("選択されているアルバム(" & strAlbumName & ")のカタログを再作成します" & vbCrLf & "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        Processing = True

        Try
            strCountString = GetAlbumFileCount(CurrentProjectLibraryFolder, strAlbumId)

            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = CInt(strCountString)
            frmSplash.Text = "カタログ再作成中"
            Call frmSplash.Show(Me)

            ' The scratch catalog sits in the project data folder, so one shared temp.xif is used
            ' by every album.
            Dim tmpCatalogPath As String = CurrentProjectDataFolder & "/temp.xif"
            Dim albumFolder As String = CurrentProjectLibraryFolder & "/" & strAlbumId

            Dim catalogPath As String = albumFolder & "/catalog.xif"
            Dim xmlCatalogDocument As XmlDocument = New XmlDocument
            Call xmlCatalogDocument.Load(catalogPath)

            ' CatalogEdit is used only to create the empty catalog file. Its content is then
            ' loaded into xmlTempDocument and built up there.
            Dim tmpCatalogEdit As CatalogEdit = New CatalogEdit(tmpCatalogPath)
            Call tmpCatalogEdit.Create()
            tmpCatalogEdit = Nothing
            Dim intLoopCon As Integer = 1

            Dim xmlTempDocument As XmlDocument = New XmlDocument
            Call xmlTempDocument.Load(tmpCatalogPath)

            For Each nodeFile As XmlNode In xmlCatalogDocument.Item("root")
                If nodeFile.Name = "file" Then
                    Dim strFilePath As String = CurrentProjectLibraryFolder & "/" & strAlbumId & "/" & nodeFile.Attributes.GetNamedItem("Name").Value
                    If File.Exists(strFilePath) Then
                        Application.DoEvents()
                        Call frmSplash.PerformStep()
                        frmSplash.Msg = "カタログ再作成中(" & " " & intLoopCon & " / " & strCountString & " )"

                        Dim csFileData As csFileInfo = GetFileInfo(CurrentProjectLibraryFolder, AlbumList, albumFolder, nodeFile, False)

                        ' Each surviving entry is appended to the in-memory temp document and not
                        ' to the catalog being iterated, so the For Each loop runs over an
                        ' unchanged node list.
                        Call WriteFileInfoForCsFileInfo(xmlTempDocument, csFileData, "")

                        intLoopCon += 1
                    End If
                End If
            Next

            ' The rebuilt document is saved over the album's catalog.xif rather than over
            ' temp.xif, and the temp file is then deleted.
            Call xmlTempDocument.Save(catalogPath)
            Dim tmp As AlbumInfo = AlbumList(GetAlbumIndex(AlbumList, strAlbumId))
            tmp.Count = intLoopCon - 1
            AlbumList(GetAlbumIndex(AlbumList, strAlbumId)) = tmp

            Call Kill(tmpCatalogPath)
            ' Reached only when the save and delete both succeed; any failure instead shows its
            ' message through the Catch.
            MsgBox("カタログの再作成処理を正常に終了しました")
        Catch ex As Exception
            Call MessageBox.Show(ex.Message)
        Finally
            ' The splash is not yet there when the album's catalog could not be counted.
            If Not IsNothing(frmSplash) Then
                Call frmSplash.Close()
                Call frmSplash.Dispose()
            End If
            frmSplash = Nothing
        End Try

        Me.Cursor = Cursors.Default
        Me.Enabled = True
        Processing = False
        Call Me.Activate()
        Call pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Opens the album folder in Explorer. The path is quoted so folders with spaces work, and a
    ''' failure to start the process is ignored.
    ''' </summary>
    Private Sub tsmALBUM_OPEN_FOLDER_Click(sender As Object, e As EventArgs) Handles tsmALBUM_OPEN_FOLDER.Click

        Dim strAlbumID As String
        Dim strAlbumName As String

        If AlbumList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub

        strAlbumID = dsCurrentBmp(CInt(ctmALBUM.Tag)).FileInfo.AlbumId
        strAlbumName = GetAlbumName(CurrentProjectLibraryFolder, AlbumList, strAlbumID)

        Try
            Call Shell("explorer """ & CurrentProjectLibraryFolder & "/" & strAlbumID & """", AppWinStyle.NormalFocus)
        Catch ex As Exception

        End Try

        Call Me.Activate()
        Call pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Moves every file of the album that CheckFile accepts into a trash folder named by the
    ''' deletion time. If the album's count is then zero or below, its folders and its AlbumList
    ''' entry are removed as well.
    ''' </summary>
    Private Sub tsmALBUM_DELETE_Click(sender As Object, e As EventArgs) Handles tsmALBUM_DELETE.Click

        Dim strAlbumID As String
        Dim strAlbumName As String
        Dim strDeleteDate As String

        Dim csFileData As csFileInfo = dsCurrentBmp(CInt(ctmALBUM.Tag)).FileInfo

        strAlbumID = csFileData.AlbumId
        strAlbumName = csFileData.AlbumName

        If MsgBox("アルバム【" & strAlbumName & "】をゴミ箱に移動します。よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Processing = True
        Me.Enabled = False

        Try

            ' The second-resolution timestamp names a new trash subfolder, so repeated deletions
            ' of the same album do not collide.
            strDeleteDate = Format(Now, "yyyy.MM.dd.HH.mm.ss")

            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = 0
            frmSplash.Text = "アルバム【" & strAlbumName & "】を削除中・・・"
            frmSplash.Msg = "ファイル数を計算中・・・"
            Call frmSplash.Show(Me)
            Call Application.DoEvents()

            ' Runs before any file in the album is moved.
            MiniSlideViewDispose()

            ' A first pass counts the accepted files. The progress maximum is that count plus one,
            ' and the extra step marks post-processing.
            Dim lngMaxC As Integer = 0
            For Each tmpPath As String In Directory.GetFiles(CurrentProjectLibraryFolder & "/" & strAlbumID)
                If CheckFile(tmpPath, False) Then lngMaxC = lngMaxC + 1
            Next

            frmSplash.prgMaximum = lngMaxC + 1
            Dim lngMax As Integer = lngMaxC
            Dim lngC As Integer = 0

            Dim albumCatalogPath As String = CurrentProjectLibraryFolder & "/" & strAlbumID & "/catalog.xif"

            Dim tmpCatalog1Path As String = CurrentProjectTrushFolder & "/" & "library/" & strDeleteDate & "/" & strAlbumID & "/catalog.xif"

            If Not Directory.Exists(CurrentProjectTrushFolder & "/" & "library/" & strDeleteDate & "/" & strAlbumID) Then Call Directory.CreateDirectory(CurrentProjectTrushFolder & "/" & "library/" & strDeleteDate & "/" & strAlbumID)
            ' The thumbnail trash folder path comes from the library one by replacing "library"
            ' with "/thumb".
            If Not Directory.Exists(Replace(CurrentProjectTrushFolder & "/" & "library/" & strDeleteDate & "/" & strAlbumID, "library", "/thumb")) Then Call Directory.CreateDirectory(Replace(CurrentProjectTrushFolder & "/" & "library/" & strDeleteDate & "/" & strAlbumID, "library", "/thumb"))

            ' The trash catalog is created empty on disk and then loaded, so the move routine can
            ' add entries to it in memory.
            Dim tmpCatalog1 As CatalogEdit = New CatalogEdit(tmpCatalog1Path)
            Call tmpCatalog1.Create()

            Dim xmlCatalogDocument As XmlDocument = New XmlDocument
            Call xmlCatalogDocument.Load(albumCatalogPath)

            Dim xmlTempDocument As XmlDocument = New XmlDocument
            Call xmlTempDocument.Load(tmpCatalog1Path)

            For Each strFilePath As String In Directory.GetFiles(CurrentProjectLibraryFolder & "/" & strAlbumID)

                If CheckFile(strFilePath, False) Then

                    ' Events are pumped only on every second file, which keeps the splash
                    ' responsive with less overhead.
                    If lngC Mod 2 = 0 Then Call Application.DoEvents()

                    Call frmSplash.PerformStep()
                    frmSplash.Msg = "ファイルをゴミ箱に移動中(" & " " & CStr(lngC + 1) & " / " & lngMax & " )"

                    Dim csTargetFile As FileInfo = New FileInfo(strFilePath)

                    ' Each accepted file is passed by name together with both catalog documents,
                    ' the source album and the trash location.
                    Call MoveFileInfoOnLibraryByTrush(xmlCatalogDocument, xmlTempDocument, CurrentProjectLibraryFolder, strAlbumID, csTargetFile.Name, CurrentProjectTrushFolder, strAlbumID, strDeleteDate)

                    lngC = lngC + 1

                End If

            Next

            ' Both documents are saved only after the loop, so the changes the move routine made
            ' in memory are persisted together.
            Call xmlCatalogDocument.Save(albumCatalogPath)
            Call xmlTempDocument.Save(tmpCatalog1Path)

            frmSplash.PerformStep()

            frmSplash.Msg = "後処理中・・・"

            Dim catalogChange As Boolean = False

            lngC = 0

            ' Finds the deleted album's entry by folder name. Only when its Count is zero or below
            ' is the album itself dismantled.
            If AlbumList.Count <> 0 Then
                For lngC = 0 To AlbumList.Count - 1
                    If AlbumList(lngC).DirectoryName = strAlbumID Then
                        If AlbumList(lngC).Count <= 0 Then
                            Dim tmpAlbum As AlbumInfo = AlbumList(lngC)

                            If System.IO.File.Exists(CurrentProjectLibraryFolder & "/" & strAlbumID & "/catalog.xif") Then
                                Call System.IO.File.Delete(CurrentProjectLibraryFolder & "/" & strAlbumID & "/catalog.xif")
                            End If

                            If Directory.Exists(CurrentProjectLibraryFolder & "/" & strAlbumID) Then
                                ' Directory.Delete without the recursive flag throws on a folder
                                ' that still holds files, so any leftovers are passed to
                                ' MoveUnknownFile first.
                                If Directory.GetFiles(CurrentProjectLibraryFolder & "/" & strAlbumID).Count > 0 Then
                                    Call MoveUnknownFile(CurrentProjectLibraryFolder & "/" & strAlbumID)
                                End If
                                Call Directory.Delete(CurrentProjectLibraryFolder & "/" & strAlbumID)
                            End If
                            ' The thumbnail folder for the album is cleared and removed in the
                            ' same way as the library folder.
                            If Directory.Exists(CurrentProjectThumbFolder & "/" & strAlbumID) Then
                                If Directory.GetFiles(CurrentProjectThumbFolder & "/" & strAlbumID).Count > 0 Then
                                    Call MoveUnknownFile(CurrentProjectThumbFolder & "/" & strAlbumID)
                                End If
                                Call Directory.Delete(CurrentProjectThumbFolder & "/" & strAlbumID)
                            End If

                            Call AlbumList.Remove(tmpAlbum)
                            catalogChange = True
                            ' Leaves the loop at once because AlbumList was just changed while it
                            ' was being indexed.
                            Exit For
                        End If
                    End If
                Next
            End If

            ' After an album is removed, the main catalog is saved and the tag and album states
            ' are dropped. A left click on the tree's first node is then simulated so the view no
            ' longer shows the removed album.
            If catalogChange Then

                Call SaveMainCatalog()
                Call DeleteState(xbFindType.Tag)
                Call DeleteState(xbFindType.Album)
                DisplayType = xbFindType.None
                Call trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(0), System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
            Else
                ' When the album survives, only the tag state is saved.
                Call SaveState(xbFindType.Tag, Nothing)
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            ' The splash is created as the first step of the Try, before anything that can throw,
            ' so it is closed here unconditionally.
            Call frmSplash.Close()
            Call frmSplash.Dispose()
            frmSplash = Nothing
        End Try

        Me.Enabled = True
        Me.Cursor = Cursors.Default

        Processing = False
        Call Me.Activate()
        Call pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Opens the options dialog for the clicked album, passing it the shared album and group lists.
    ''' Nothing is saved unless the dialog returns OK.
    ''' </summary>
    Private Sub tsmALBUM_OPTION_Click(sender As Object, e As EventArgs) Handles tsmALBUM_OPTION.Click

        Dim strAlbumID As String

        strAlbumID = dsCurrentBmp(CInt(ctmALBUM.Tag)).FileInfo.AlbumId

        Dim frmAlbumOption As AlbumOptionForm = New AlbumOptionForm
        frmAlbumOption.LibraryPath = CurrentProjectLibraryFolder
        frmAlbumOption.AlbumGroupList = AlbumGroupList
        frmAlbumOption.AlbumList = AlbumList
        frmAlbumOption.AlbumID = strAlbumID
        If frmAlbumOption.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Processing = True

        ' The album state is saved and the album info is written to the data folder, so the
        ' options take effect on disk.
        Call SaveState(xbFindType.Album, Nothing)

        Call WriteAlbumInfo(CurrentProjectDataFolder, AlbumList)

        Call pnlVIEWBOARD.Refresh()

        Me.Cursor = Cursors.Default
        Processing = False

    End Sub

    ''' <summary>
    ''' The clicked item's AlbumName is used as the tag name, and that tag's files are shown using
    ''' the current LoadAsync setting.
    ''' </summary>
    Private Sub tsmTAG_OPEN_Click(sender As Object, e As EventArgs) Handles tsmTAG_OPEN.Click

        Dim strTagName As String
        strTagName = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumName

        Call DispTagFile(strTagName, LoadAsync)

    End Sub

    ''' <summary>
    ''' Looks up the tag's ID and requires its index file under the index folder's tag subfolder. It
    ''' then searches with one criterion, tag = name, and hands the results to the program
    ''' configured as "Open App 2 Path".
    ''' </summary>
    Private Sub tsmTAG_OPEN_APP_Click(sender As Object, e As EventArgs) Handles tsmTAG_OPEN_APP.Click

        Dim strTagName As String
        Dim strTagIndexPath As String
        Dim strTagID As String
        Dim strSearchConNm(0) As dsMACriteria

        strTagName = dsCurrentBmp(CInt(ctmTAG.Tag)).FileInfo.AlbumName

        strTagID = GetTagID(TagList, strTagName)

        strTagIndexPath = CurrentProjectIndexFolder & "/tag/" & strTagID & ".xif"

        If File.Exists(strTagIndexPath) Then

            Me.Cursor = Cursors.WaitCursor

            strSearchConNm(0).TypeName = "tag"
            strSearchConNm(0).Value = strTagName
            strSearchConNm(0).Mark = "="
            Dim csData() As csFileInfo = GetSearchFileInfo(xbFindType.TagFile, strSearchConNm, True)
            ' Nothing is opened when the search returns Nothing.
            If Not IsNothing(csData) Then
                Call OpenPictureProgramViewForFileInfo(ReadConfig(CurrentProjectPath, "Open App 2 Path"), csData)
            End If

            Me.Cursor = Cursors.Default

        Else
            ' Without the tag's index file no search is attempted, and only this message is shown.
            MsgBox("インデックスファイルが見つかりません")
        End If

    End Sub

#End Region

End Class
