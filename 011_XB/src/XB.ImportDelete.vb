' Hands the current pictures to an external viewer, imports dropped folders, files, PDFs,
' archives, URL text and HTTP response entries, switches the form between window and tray-icon
' modes, and moves selected pictures into a timestamped trash folder. The external viewer gets one
' command line: the program path, then either each picture as a quoted argument or, when the
' project setting "Open App Use sz7" is "1", one list file written in Shift-JIS. ExecuteImport
' reads Me.DragDroppedPath twice. The first pass classifies the entries and rejects mixed sets,
' and the second pass calls the matching importer. ExecutePictureDelete moves each selected file
' and its catalog entry to trash. If that empties the shown album, tag or keyword, it drops that
' entry and re-clicks a library tree node.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports csCore

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    ''' <summary>
    ''' Launches ProgramPath on the items in dsCurrentBmp: all of them, or only the Checked ones
    ''' when isSelectFileOnly is set. An Index of -1 returns before the program path is even
    ''' checked. Shell is called with Wait False, so the form is not blocked while the viewer runs,
    ''' and the cursor is reset right after the launch.
    ''' </summary>
    Private Sub OpenPictureProgramView(ByVal ProgramPath As String, ByVal Index As Integer, Optional ByVal isSelectFileOnly As Boolean = False)
        If Index = -1 Then
            Exit Sub
        End If
        If File.Exists(ProgramPath) = False Then
            MsgBox("外部プログラムが見つかりません")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        ' Each argument added below ends with a space, so the result looks like: viewer.exe
        ' "a/1.jpg" "a/2.jpg" with one trailing space.
        Dim statement As String = ProgramPath & " "
        If ReadConfig(Me.CurrentProjectPath, "Open App Use sz7") = "1" Then
            ' The relative name "pathlists.sz7" resolves against the current directory, but the
            ' argument added later names the file under Application.StartupPath. Both refer to one
            ' file only when those two folders are the same.
            Using sw As New StreamWriter("pathlists.sz7", False, System.Text.Encoding.GetEncoding("shift-jis"))
                For i As Integer = 0 To Me.dsCurrentBmp.Count - 1
                    If isSelectFileOnly = False OrElse (isSelectFileOnly = True AndAlso Me.dsCurrentBmp(i).Checked = True) Then
                        ' Archive items get the startup folder and a separator put in front of
                        ' FolderPath. All other items are written with FolderPath unchanged.
                        If Me.dsCurrentBmp(i).FileInfo.InfoType = csFileInfoType.ArchiverFile Then
                            sw.WriteLine(Application.StartupPath & IO.Path.DirectorySeparatorChar & Me.dsCurrentBmp(i).FolderPath & "/" & Me.dsCurrentBmp(i).FileName)
                        Else
                            sw.WriteLine(Me.dsCurrentBmp(i).FolderPath & "/" & Me.dsCurrentBmp(i).FileName)
                        End If

                    End If
                Next
            End Using
            ' The list file path is quoted, so a startup path containing spaces still reaches the
            ' viewer as one argument.
            statement += """" & Application.StartupPath & "/pathlists.sz7"" "
        Else
            ' Without the list file, every picture becomes its own quoted argument, so the command
            ' line grows with the size of the selection.
            For i As Integer = 0 To Me.dsCurrentBmp.Count - 1
                If isSelectFileOnly = False OrElse (isSelectFileOnly = True AndAlso Me.dsCurrentBmp(i).Checked = True) Then
                    statement += """" & Me.dsCurrentBmp(i).FolderPath & "/" & Me.dsCurrentBmp(i).FileName & """ "
                End If
            Next
        End If
        ' If Shell throws, for example because the program cannot start, the exception text is
        ' shown in a message box instead of being passed up.
        Try
            Shell(statement, AppWinStyle.NormalFocus, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Does the same launch for an explicit csFileInfo array, with no Index guard and no Checked
    ''' filter. In list-file mode, every entry gets the startup-folder prefix whatever its type.
    ''' dsFileInfo is passed ByRef but is only read.
    ''' </summary>
    Private Sub OpenPictureProgramViewForFileInfo(ByVal ProgramPath As String, ByRef dsFileInfo() As csFileInfo)
        If File.Exists(ProgramPath) = False Then
            MsgBox("外部プログラムが見つかりません")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim statement As String = ProgramPath & " "
        If ReadConfig(Me.CurrentProjectPath, "Open App Use sz7") = "1" Then
            Using sw As New StreamWriter("pathlists.sz7", False, System.Text.Encoding.GetEncoding("shift-jis"))
                For i As Integer = 0 To dsFileInfo.Count - 1
                    sw.WriteLine(Application.StartupPath & IO.Path.DirectorySeparatorChar & dsFileInfo(i).FolderPath & "/" & dsFileInfo(i).FileName)
                Next
            End Using
            statement += """" & Application.StartupPath & "/pathlists.sz7"" "
        Else
            For i As Integer = 0 To dsFileInfo.Count - 1
                statement += """" & dsFileInfo(i).FolderPath & "/" & dsFileInfo(i).FileName & """ "
            Next
        End If
        Try
            Shell(statement, AppWinStyle.NormalFocus, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The drag-drop timer is disabled first, so it cannot start this method again while an import
    ''' is running.
    ''' </summary>
    Private Sub ExecuteImport()

        timFileDragDropProc.Enabled = False

        Me.Activate()

        Dim i As Integer = 0
        Dim FolderCount As Integer = 0
        Dim HasFolder As Boolean = False
        Dim HasFolderInFolder As Boolean = False
        Dim HasFile As Boolean = False
        Dim HasArchivedFile As Boolean = False
        Dim HasPdf As Boolean = False
        Dim HasArc As Boolean = False
        Dim HasOther As Boolean = False
        Dim HasHttpResp As Boolean = False
        Dim HasUrlText As Boolean = False
        Dim TargetPath As String

        ' Classification pass. FolderCount counts the folders, dropped folders and their direct
        ' subfolders, that hold at least one file CheckFile accepts. For example, a dropped folder
        ' with images plus two subfolders with images gives 3. That total goes to every
        ' ImportFolder call.
        For Each TargetPath In Me.DragDroppedPath
            If Directory.Exists(TargetPath) = True Then
                HasFolder = True
                For Each ff As String In Directory.GetFiles(TargetPath)
                    If CheckFile(ff, True) = True Then
                        FolderCount += 1
                        Exit For
                    End If
                Next
                If Directory.GetDirectories(TargetPath).Count > 0 Then
                    For Each targetFolder As String In Directory.GetDirectories(TargetPath)
                        ' Only one level of subfolders is allowed. A sub-subfolder anywhere aborts
                        ' the whole drop before anything is imported.
                        If Directory.GetDirectories(targetFolder).Count > 0 Then
                            MsgBox("インポートされようとしたフォルダにサブフォルダが存在しますが、" & vbCrLf & "サブフォルダ内にさらにフォルダが含まれています" & vbCrLf & vbCrLf & "XBではフォルダ内フォルダ内フォルダが存在する場合は" & vbCrLf & "処理時間・安全性等を考慮し、インポート出来ません" & vbCrLf & vbCrLf & "対象のサブフォルダを先にインポートする等して、対処してください", MsgBoxStyle.Critical)
                            Exit Sub
                        End If
                        For Each ff As String In Directory.GetFiles(targetFolder)
                            If CheckFile(ff, True) = True Then
                                FolderCount += 1
                                Exit For
                            End If
                        Next
                    Next
                    ' This flag is set whenever subfolders exist, even if none of them holds an
                    ' accepted file.
                    HasFolderInFolder = True
                End If
            End If
            If File.Exists(TargetPath) = True Then
                HasFile = True
                ' A file CheckFile accepts counts as importable as is. Any other file is judged by
                ' its extension.
                If CheckFile(TargetPath, True) = True Then
                    HasArchivedFile = True
                Else
                    ' Extension extraction, for example "C:\x\Book.PDF" becomes "Book.PDF", then
                    ' "PDF", then "pdf". With no dot, InStrRev returns 0 and the whole name is
                    ' kept. From here TargetPath holds only the extension, so the URL and "@@"
                    ' tests below see the extension for such files.
                    TargetPath = Mid$(TargetPath, InStrRev(TargetPath, IO.Path.DirectorySeparatorChar) + 1)
                    TargetPath = Mid$(TargetPath, InStrRev(TargetPath, ".") + 1)
                    TargetPath = LCase$(TargetPath)
                    If TargetPath = "pdf" Then
                        HasPdf = True
                    End If

                    Dim sizinfo As LoadArchiverTypeInfo
                    For Each sizinfo In GlobalResource.LoadArchiverTypeList
                        ' InStr looks for TargetPath anywhere inside the type's Extension text, so
                        ' a partial match also sets HasArc.
                        If InStr(sizinfo.Extension, TargetPath) > 0 Then
                            HasArc = True
                        End If
                    Next
                End If
            End If
            If NetModules.isUrlText(TargetPath) = True Then
                HasUrlText = True
            End If
            ' An entry beginning with "@@" marks an HTTP response item.
            If Strings.Left(TargetPath, 2) = "@@" Then
                HasHttpResp = True
            End If

            ' Scanning stops once both a folder and a file have been seen, because that mix is
            ' rejected just below anyway.
            If HasFolder = True AndAlso HasFile <> False Then
                Exit For
            End If
        Next

        If HasFolder = True Then
            If HasFile Then
                MsgBox("フォルダとファイルは同時にインポート指定することが出来ません")
                Exit Sub
            End If
        End If
        ' Files CheckFile accepts cannot be imported together with a PDF or an archive in one
        ' drop.
        If HasArchivedFile Then
            If HasPdf OrElse HasArc Then
                MsgBox("イメージファイルとPDF、アーカイブファイルは同時にインポート指定することが出来ません")
                Exit Sub
            End If
        End If
        ' Dispatch pass. Within each dropped folder, the folder itself is imported before its
        ' children. Only folders holding an accepted file are imported, so the index i runs from 1
        ' up to FolderCount. A folder with no accepted file is skipped and does not move i
        ' forward.
        If HasFolder Then
            i = 0
            For Each TargetPath In Me.DragDroppedPath
                If Directory.Exists(TargetPath) Then
                    For Each ff As String In Directory.GetFiles(TargetPath)
                        If CheckFile(ff, True) = True Then
                            i += 1
                            ImportFolder(TargetPath, i, FolderCount)
                            Exit For
                        End If
                    Next
                    For Each ChildPath As String In Directory.GetDirectories(TargetPath)
                        For Each ff As String In Directory.GetFiles(ChildPath)
                            If CheckFile(ff, True) = True Then
                                i += 1
                                ImportFolder(ChildPath, i, FolderCount)
                                Exit For
                            End If
                        Next
                    Next
                End If
            Next

        End If
        ' Only the first dropped path picks the branch. If CheckFile accepts it, every dropped
        ' path goes to ImportFiles. Otherwise only that first path is treated as a PDF or an
        ' archive.
        If HasFile Then
            If CheckFile(Me.DragDroppedPath(0).ToString, True) Then
                ImportFiles(Me.DragDroppedPath, "", False)
            Else
                TargetPath = Me.DragDroppedPath(0).ToString
                TargetPath = Mid$(TargetPath, InStrRev(TargetPath, IO.Path.DirectorySeparatorChar) + 1)
                TargetPath = Mid$(TargetPath, InStrRev(TargetPath, ".") + 1)
                TargetPath = LCase$(TargetPath)
                If TargetPath = "pdf" Then
                    ' In the evaluation license mode, PDF import and archive import are both
                    ' refused here.
                    If Me.LicenseMode = xbLicenseMode.Evaluation Then
                        MsgBox("評価モード時はPDFファイルのインポート機能は使用出来ません")
                        Exit Sub
                    End If
                    ImportPDF(Me.DragDroppedPath(0).ToString)
                End If

                Dim sizinfo As LoadArchiverTypeInfo
                For Each sizinfo In GlobalResource.LoadArchiverTypeList
                    If InStr(sizinfo.Extension, TargetPath) > 0 Then
                        If Me.LicenseMode = xbLicenseMode.Evaluation Then
                            MsgBox("評価モード時はアーカイブファイルのインポート機能は使用出来ません")
                            Exit Sub
                        End If
                        ' ImportArchive gets the bare lower-case extension first and the full
                        ' dropped path second.
                        ImportArchive(TargetPath, Me.DragDroppedPath(0).ToString)
                    End If
                Next

            End If
        End If
        ' URL text and HTTP response imports also use only the first dropped entry.
        If HasUrlText Then
            ImportURL(Me.DragDroppedPath(0), False, True, False)
        End If
        If HasHttpResp Then
            ImportHTTPResponseFile(Me.DragDroppedPath(0))
        End If

        ' This check runs after the importers have been called. A drop holding only a file that is
        ' not accepted, not a PDF and not an archive ends here with a message and skips the view
        ' reset below.
        If Not HasFolder AndAlso Not HasFolderInFolder AndAlso Not HasArchivedFile AndAlso Not HasPdf AndAlso Not HasArc AndAlso Not HasOther AndAlso Not HasHttpResp AndAlso Not HasUrlText Then
            MsgBox("非対応のファイルや書式が指定されました")
            Exit Sub
        End If

        ' If the album list was showing, its saved states are cleared and a left click on tree
        ' node 0 is simulated, which rebuilds the album list.
        If Me.DisplayType = xbFindType.Album Then
            DeleteState(xbFindType.AlbumFile)
            DeleteState(xbFindType.Album)
            Me.DisplayType = xbFindType.None
            trvLIBRARY_NodeMouseClick(Me.trvLIBRARY, New TreeNodeMouseClickEventArgs(Me.trvLIBRARY.Nodes(0), MouseButtons.Left, 1, 0, 0))
            Me.pnlVIEWBOARD.Refresh()
        End If

    End Sub


    ''' <summary>
    ''' The tray icon menu opens the same import dialog as the Tools menu.
    ''' </summary>
    Private Sub tsmNOTIFY_IMPORT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmNOTIFY_IMPORT.Click
        OpenImport()
    End Sub

    Private Sub tsmNOTIFY_END_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmNOTIFY_END.Click
        Me.Close()
    End Sub

    Private Sub mnuWINDOW_TASKTRAY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWINDOW_TASKTRAY.Click
        SetWindowMode(xbWindowMode.Notify)
    End Sub
    Private Sub tsmNOTIFY_RESUME_WINDOW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmNOTIFY_RESUME_WINDOW.Click
        SetWindowMode(xbWindowMode.Window)
    End Sub
    ''' <summary>
    ''' Returns at once if the mode does not change, so the tray icon is not set up again. Window
    ''' and FullScreen both only show the form and hide the tray icon. Entering Notify copies the
    ''' form's name and icon to the tray icon each time.
    ''' </summary>
    Private Sub SetWindowMode(ByVal value As xbWindowMode)
        If Me.WindowMode = value Then Exit Sub
        Me.WindowMode = value
        Select Case value
            Case xbWindowMode.Window, xbWindowMode.FullScreen
                Me.Visible = True
                Me.ShowInTaskbar = True
                Me.NotifyIcon1.Visible = False
            Case xbWindowMode.Notify
                ' A hidden window is out of the task bar already. ShowInTaskbar is left alone: a
                ' change recreates the window, which under Mono lays out the hidden form and fails.
                Me.Visible = False
                Me.NotifyIcon1.Text = Me.Name
                Me.NotifyIcon1.BalloonTipText = Me.Name
                Me.NotifyIcon1.BalloonTipTitle = Me.Name
                Me.NotifyIcon1.Icon = Me.Icon
                Me.NotifyIcon1.ContextMenuStrip = ctmNOTIFY
                Me.NotifyIcon1.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Moves the selected pictures to trash, then tidies up an album, tag or keyword whose view has
    ''' become empty.
    ''' </summary>
    Private Sub ExecutePictureDelete()
        If SelectedItemCount = 0 Then
            MsgBox("削除する画像を選択してください")
            Exit Sub
        End If
        ' Deleting is refused while the queue view is shown.
        If Me.DisplayType = xbFindType.Queue Then
            MsgBox("キューファイルからのファイル削除は実行出来ません")
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default button, so pressing Enter does not confirm the
        ' delete.
        If MsgBox("選択されているファイル(" & SelectedItemCount & "個)を削除します。よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        ' One timestamp per run names the trash subfolder that all items of this run share. It has
        ' second precision, so two runs within the same second use the same folder.
        Dim ProcessingDate As String = Format(Now, "yyyy.MM.dd.HH.mm.ss")

        Me.Cursor = Cursors.WaitCursor
        ' The loop below pumps messages with DoEvents. Disabling the form keeps user input from
        ' starting another command while items are being moved.
        Me.Enabled = False
        Me.Processing = True

        Dim AlbumID As String = ""
        Dim Albumfolder As String
        Dim TargetAlbumOf1Photo As String = ""
        Dim Keyword As String = ""
        Dim DeletedAlbumXifPath As String = ""
        Dim DeletedAlbumInfo As AlbumInfo

        Dim n As Integer = 0
        Dim SelectedCount As Integer = Me.SelectedItemCount

        frmSplash = New SplashForm()
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = SelectedItemCount
        frmSplash.Text = "ファイルを削除中・・・"
        frmSplash.Msg = "ファイル数を計算中・・・"
        frmSplash.Show(Me)


        Dim Deletedxif As csCore.CatalogEdit
        Dim CurrentAlbumXDoc As New XmlDocument
        Dim DeletedXDoc As New XmlDocument
        ' In the album-file view, the album is taken from the first displayed item. A trash
        ' catalog is created, and both catalogs are loaded once. They are edited in memory for
        ' each item and saved after the loop.
        If Me.DisplayType = xbFindType.AlbumFile Then
            AlbumID = Me.dsCurrentBmp(0).FileInfo.AlbumId
            Albumfolder = Me.CurrentProjectLibraryFolder & "/" & AlbumID
            DeletedAlbumXifPath = Albumfolder & "/catalog.xif"
            TargetAlbumOf1Photo = Me.CurrentProjectTrushFolder & "/library/" & ProcessingDate & "/" & AlbumID & "/catalog.xif"


            If System.IO.Directory.Exists(Me.CurrentProjectTrushFolder & "/library/" & ProcessingDate & "/" & AlbumID) = False Then
                System.IO.Directory.CreateDirectory(Me.CurrentProjectTrushFolder & "/library/" & ProcessingDate & "/" & AlbumID)
            End If
            ' Replacing "library" with "/thumb" gives the parallel thumbnail trash folder, for
            ' example Trush/library/ts/A becomes Trush//thumb/ts/A. Replace changes every
            ' occurrence of "library" in the path.
            If System.IO.Directory.Exists(Replace(Me.CurrentProjectTrushFolder & "/library/" & ProcessingDate & "/" & AlbumID, "library", "/thumb")) = False Then
                System.IO.Directory.CreateDirectory(Replace(Me.CurrentProjectTrushFolder & "/library/" & ProcessingDate & "/" & AlbumID, "library", "/thumb"))
            End If

            Deletedxif = New CatalogEdit(TargetAlbumOf1Photo)
            Deletedxif.Create()

            CurrentAlbumXDoc = New XmlDocument
            CurrentAlbumXDoc.Load(DeletedAlbumXifPath)

            DeletedXDoc = New XmlDocument
            DeletedXDoc.Load(TargetAlbumOf1Photo)

        End If

        ' Each item's source and thumbnail images are closed before its files are moved, so this
        ' process does not keep them open.
        For Each key As Object In Me.SelectedItem.Keys
            Application.DoEvents()
            n += 1
            Me.frmSplash.PerformStep()
            Me.frmSplash.Msg = "ファイルを削除中( " & n & " / " & SelectedCount & " )"
            Me.frmSplash.Refresh()
            Me.frmSplash.Activate()

            AlbumID = Me.dsCurrentBmp(key).FileInfo.AlbumId
            Keyword = Me.dsCurrentBmp(key).FileInfo.KeyWord
            ImageClose(Me.dsCurrentBmp(key).SourceBmp)
            ImageClose(Me.dsCurrentBmp(key).ThumbBmp)
            ' Two overloads are used. The album-file view passes the two loaded XmlDocuments.
            ' Other views pass folder paths, with the file name given as both source and target.
            If Me.DisplayType = xbFindType.AlbumFile Then
                MoveFileInfoOnLibraryByTrush(CurrentAlbumXDoc, DeletedXDoc, Me.CurrentProjectLibraryFolder, AlbumID, Me.dsCurrentBmp(key).FileName, Me.CurrentProjectTrushFolder, AlbumID, ProcessingDate)
            Else
                MoveFileInfoOnLibraryByTrush(Me.CurrentProjectLibraryFolder, AlbumID, Me.dsCurrentBmp(key).FileName, Me.CurrentProjectTrushFolder, AlbumID, Me.dsCurrentBmp(key).FileName, ProcessingDate)
            End If
        Next

        ' The catalog edits reach disk only here, once for all items.
        If Me.DisplayType = xbFindType.AlbumFile Then
            CurrentAlbumXDoc.Save(DeletedAlbumXifPath)
            DeletedXDoc.Save(TargetAlbumOf1Photo)
        End If

        Me.frmSplash.Close()
        Me.frmSplash.Dispose()
        Me.frmSplash = Nothing

        Me.Enabled = True
        Me.Processing = False

        ' After the files are moved, the selection is cleared, the scroll range is recalculated
        ' and the filter and view board are refreshed.
        DeleteSelectedItemDim(False)
        ScrollValueSet()
        SelectFilterRefresh2()
        Me.pnlVIEWBOARD.Refresh()
        Me.Cursor = Cursors.Default

        ' If the album view is now empty, the album with this directory name and a Count of 0 or
        ' less is removed. Its catalog is deleted, its library and thumbnail folders are emptied
        ' and deleted, and it leaves AlbumList.
        If Me.DisplayType = xbFindType.AlbumFile AndAlso Me.DisplayItemCount = 0 Then
            Dim dsThreadState As DispState = CType(Me.hasDispState(xbFindType.AlbumFile), DispState)
            Dim hasItem As Boolean = False
            If Me.AlbumList.Count <> 0 Then
                For i As Integer = 0 To Me.AlbumList.Count - 1
                    If Me.AlbumList(i).DirectoryName = AlbumID Then
                        If Me.AlbumList(i).Count <= 0 Then
                            DeletedAlbumInfo = Me.AlbumList(i)
                            If IO.File.Exists(Me.CurrentProjectLibraryFolder & "/" & AlbumID & "/catalog.xif") Then
                                IO.File.Delete(Me.CurrentProjectLibraryFolder & "/" & AlbumID & "/catalog.xif")
                            End If
                            If IO.Directory.Exists(Me.CurrentProjectLibraryFolder & "/" & AlbumID) Then
                                ' Directory.Delete without recursion throws on a folder that still
                                ' has files, so any remaining files are moved away by
                                ' MoveUnknownFile first.
                                If Directory.GetFiles(Me.CurrentProjectLibraryFolder & "/" & AlbumID).Count > 0 Then
                                    MoveUnknownFile(Me.CurrentProjectLibraryFolder & "/" & AlbumID)
                                End If
                                IO.Directory.Delete(Me.CurrentProjectLibraryFolder & "/" & AlbumID)
                            End If
                            If IO.Directory.Exists(Me.CurrentProjectThumbFolder & "/" & AlbumID) Then
                                If Directory.GetFiles(Me.CurrentProjectThumbFolder & "/" & AlbumID).Count > 0 Then
                                    MoveUnknownFile(Me.CurrentProjectThumbFolder & "/" & AlbumID)
                                End If
                                IO.Directory.Delete(Me.CurrentProjectThumbFolder & "/" & AlbumID)
                            End If

                            Me.AlbumList.Remove(DeletedAlbumInfo)
                            hasItem = True
                            Exit For
                        End If

                    End If
                Next
            End If

            ' Once the album is removed, both album states are cleared and tree node 0 is clicked.
            ' Otherwise the album still has items in AlbumList, so only the album-file state is
            ' saved.
            If hasItem Then
                Me.DeleteState(xbFindType.AlbumFile)
                Me.DeleteState(xbFindType.Album)

                Me.DisplayType = xbFindType.None
                Me.trvLIBRARY_NodeMouseClick(Me.trvLIBRARY, New TreeNodeMouseClickEventArgs(Me.trvLIBRARY.Nodes(0), MouseButtons.Left, 1, 0, 0))
            Else
                Me.SaveState(xbFindType.AlbumFile, Nothing)
            End If
        End If

        ' An emptied tag view takes the tag name from the first criterion of its saved state,
        ' removes that tag from TagList, and then clicks tree node 1.
        If Me.DisplayType = xbFindType.TagFile AndAlso Me.DisplayItemCount = 0 Then
            Dim dsThreadState As DispState = CType(Me.hasDispState(xbFindType.TagFile), DispState)

            For i As Integer = 0 To Me.TagList.Count - 1
                If Me.TagList(i).TagName = dsThreadState.cr(0).Value Then
                    Me.TagList.RemoveAt(i)
                    Exit For
                End If
            Next
            Me.DeleteState(xbFindType.TagFile)
            Me.DeleteState(xbFindType.Tag)
            Me.DisplayType = xbFindType.None
            Me.trvLIBRARY_NodeMouseClick(Me.trvLIBRARY, New TreeNodeMouseClickEventArgs(Me.trvLIBRARY.Nodes(1), MouseButtons.Left, 1, 0, 0))
        End If

        ' An emptied keyword view does the same with KeywordList and clicks tree node 2.
        If Me.DisplayType = xbFindType.KeywordFile AndAlso Me.DisplayItemCount = 0 Then
            Dim dsThreadState As DispState = CType(Me.hasDispState(xbFindType.KeywordFile), DispState)
            If Me.KeywordList.Count <> 0 Then
                For i As Integer = 0 To Me.KeywordList.Count - 1
                    If Me.KeywordList(i).Value = dsThreadState.cr(0).Value Then
                        Me.KeywordList.RemoveAt(i)
                        Exit For
                    End If
                Next

            End If

            Me.DeleteState(xbFindType.KeywordFile)
            Me.DeleteState(xbFindType.Keyword)

            Me.DisplayType = xbFindType.None
            Me.trvLIBRARY_NodeMouseClick(Me.trvLIBRARY, New TreeNodeMouseClickEventArgs(Me.trvLIBRARY.Nodes(2), MouseButtons.Left, 1, 0, 0))
        End If

        Me.Activate()

    End Sub

    ''' <summary>
    ''' The Edit menu's delete item runs the same delete as the other delete commands.
    ''' </summary>
    Private Sub mnuEDIT_PICTURE_DEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEDIT_PICTURE_DEL.Click
        ExecutePictureDelete()
    End Sub

    Private Sub mnuTOOL_IMPORT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTOOL_IMPORT.Click
        OpenImport()
    End Sub

End Class
