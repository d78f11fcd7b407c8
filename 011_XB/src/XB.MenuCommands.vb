' Handles the main form's menu, toolbar and context-menu events: a quick search from the toolbar
' box, window and menu visibility, creating, opening and closing projects, the library maintenance
' dialogs, and moving selected pictures into a new or an existing album. Both album moves run the
' same sequence. They release each selected picture's stream and bitmaps and move its catalog
' entry, then drop the moved entries from dsCurrentBmp and the list view through
' DeleteSelectedItemDim. In album view the source and destination catalog.xif documents are loaded
' once, edited in memory for each picture and saved after the loop. An album left empty is removed
' from disk and from AlbumList, and the view returns to the first library tree node. The handlers
' share form state such as SelectedItem, dsCurrentBmp, the item counters, DisplayType, Processing
' and frmSplash.
Imports csCore
Imports csCore.ImageModules
Imports csCore.FileModules
Imports csCore.CatalogModules
Imports csCore.CatalogEdit
Imports csCore.Forms
Imports csCore.ProjectEdit
Imports csCore.SortModules

Partial Public Class XB
    Inherits csXBForm

    '現在表示中の画像情報系

    '現在ロードされているプロジェクト系

    '-----------------------------------------------------------------
    '前回終了時の検索情報を一覧格納する場所
    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    '検索関連

    Private Sub tsmFIND_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tsmFIND.KeyDown

        ' Only the Enter key starts a search, and only when the box holds text; any other key, or
        ' Enter on an empty box, leaves everything as it is.
        If e.KeyCode = Keys.Enter Then
            If Len(tsmFIND.Text) = 0 Then
                Exit Sub
            End If

            Cursor = System.Windows.Forms.Cursors.WaitCursor

            ctmMENU.Visible = False

            ' The search is a single criterion with the type name "all" and the typed text as its
            ' value, wrapped in a one-element MACriteria array and given the default sort
            ' information.
            Dim Criteria As dsMACriteria
            Dim dsFindFile As dsFindFileInfo

            Criteria.TypeName = "all"
            Criteria.Value = tsmFIND.Text

            ReDim dsFindFile.MACriteria(0)
            dsFindFile.MACriteria(0) = Criteria
            dsFindFile.SortInfo = GetDefaultSortInfo(True)

            ' A False result from FindFile is reported as no matching picture; either way the form
            ' is reset below.
            If Not FindFile(xbFindType.FindFile, dsFindFile, False) Then
                MsgBox("対象画像が見つかりませんでした")
            End If

            ' After any search the status text is reset, the box is emptied and the execute button
            ' is relabelled and disabled, so the next search starts from a blank state.
            tslSTATUS.Text = "実行中の処理はありません"

            tsmFIND.Text = ""
            cmdEXEC.Text = "表示"
            cmdEXEC.Enabled = False

            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    '終了

    Private Sub tsmCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCLOSE.Click

        Me.Close()

    End Sub

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    'メニューから直接呼ばれる画像関連機能

    Private Sub tsmMENU_ALLPICSELSET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMENU_ALLPICSELSET.Click

        SelectedItemAllSet()

    End Sub

    Private Sub tsmMENU_ALLPICSELCLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMENU_ALLPICSELCLR.Click

        SelectedItemReset(True, True)

    End Sub

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    'ツールメニュー関連

    Private Sub mnuTOOL_LIBRARY_INFO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_LIBRARY_INFO.Click

        'ライブラリの整備具合を見るフォームを作る

        SaveProject()

        ' The project is saved before the dialog opens, and the dialog is handed the current
        ' project's config path and its data, index, library and thumbnail folders.
        Dim Dlg As New LibraryInfo

        Dlg.ProjectConfigPath = CurrentProjectPath
        Dlg.ProjectDataFolder = CurrentProjectDataFolder
        Dlg.ProjectIndexFolder = CurrentProjectIndexFolder
        Dlg.ProjectLibraryFolder = CurrentProjectLibraryFolder
        Dlg.ProjectThumbFolder = CurrentProjectThumbFolder

        Dlg.ShowDialog()

        ' When the dialog reports a rebuild, the loaded catalog information may no longer match
        ' the disk, so the user is warned and the whole project is reloaded from
        ' CurrentProjectPath.
        If Dlg.Rebuilded Then
            MsgBox("===================================" & vbCrLf & vbCrLf & "「ライブラリの再構築」等でカタログ情報が影響を受けています" & vbCrLf & "その為、強制的にプロジェクトの再読み込み処理を行います" & vbCrLf & vbCrLf & "===================================", MsgBoxStyle.Critical)
            LoadProject(CurrentProjectPath)
        End If

    End Sub

    ''' <summary>
    ''' Works like the library info handler, but also passes the hash folder and the project's
    ''' thumbnail size, quality and interpolation mode. A rebuild run from the dialog therefore uses
    ''' the current project settings.
    ''' </summary>
    Private Sub mnuTOOL_LIBRARY_REBUILD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_LIBRARY_REBUILD.Click

        'ライブラリ再構築を行う

        Cursor = Cursors.WaitCursor

        SaveProject()

        Dim Dlg As New LibraryReBuild

        Dlg.ProjectConfigPath = CurrentProjectPath
        Dlg.ProjectDataFolder = CurrentProjectDataFolder
        Dlg.ProjectHashFolder = CurrentProjectHashFolder
        Dlg.ProjectIndexFolder = CurrentProjectIndexFolder
        Dlg.ProjectLibraryFolder = CurrentProjectLibraryFolder
        Dlg.ProjectThumbFolder = CurrentProjectThumbFolder
        Dlg.ThumbnailSize = CurrentProjectThumbnailSize
        Dlg.ThumbnailQuality = CurrentProjectThumbnailQuality
        Dlg.ThumbnailInterpolationMode = ThumbnailInterpolationMode

        ' The wait cursor covers only the save and the dialog setup; it is reset before the modal
        ' dialog opens so the dialog is not shown with it.
        Cursor = Cursors.Default

        Dlg.ShowDialog()

        If Dlg.Rebuilded Then
            MsgBox("===================================" & vbCrLf & vbCrLf & "「ライブラリの再構築」等でカタログ情報が影響を受けています" & vbCrLf & "その為、強制的にプロジェクトの再読み込み処理を行います" & vbCrLf & vbCrLf & "===================================", MsgBoxStyle.Critical)
            LoadProject(CurrentProjectPath)
        End If

    End Sub

    Private Sub mnuTOOL_PROJECTOPTION_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_PROJECTOPTION.Click

        OpenProjectOptionForm()

    End Sub

    Private Sub mnuTOOL_SYSTEMPROJECTOPTION_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_SYSTEMOPTION.Click

        OpenSystemOptionForm()

    End Sub

    '-----------------------------------------------------------------

    Private Sub tsmMENU_MENUSHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMENU_MENUSHOW.Click

        MenuVisibleSet(True)

    End Sub

    Private Sub tsmMENU_MENUHIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMENU_MENUHIDE.Click

        MenuVisibleSet(False)

    End Sub

    'File関連

    Private Sub mnuPGEND_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPGEND.Click

        Me.Close()

    End Sub

    '-----------------------------------------------------------------
    '-----------------------------------------------------------------
    'プロジェクト関連機能

    Private Sub mnuCRTPROJECT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCRTPROJECT.Click

        'プロジェクト作成処理を行う
        Dim Dlg As New CreateProject
        ' Only an OK result replaces CurrentProjectPath and loads the new project; a cancelled
        ' dialog leaves the open project untouched.
        If Dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            CurrentProjectPath = Dlg.ProjectPath
            LoadProject(CurrentProjectPath)
        End If

    End Sub

    Private Sub mnuLOADPROJECT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLOADPROJECT.Click

        'プロジェクトを開く

        'まず、ダイアログを表示してどのプロジェクトを開くかを指定する必要がある
        Dim DialogResult As System.Windows.Forms.DialogResult
        ' The picker starts in the application's startup folder and lists only .xpf project files.
        Dim Dlg As New System.Windows.Forms.OpenFileDialog

        With Dlg
            .AddExtension = True
            .DefaultExt = "xpf"
            .Filter = "XBプロジェクトファイル(*.xpf)|*.xpf"
            .InitialDirectory = System.Windows.Forms.Application.StartupPath
        End With

        DialogResult = Dlg.ShowDialog()

        If DialogResult = System.Windows.Forms.DialogResult.OK Then

            ' A project under the startup folder is stored relative to it. For example,
            ' StartupPath "C:\App" and file "C:\App\p1\a.xpf" give "p1\a.xpf"; a file elsewhere
            ' keeps its full path.
            If InStr(Dlg.FileName, Application.StartupPath & IO.Path.DirectorySeparatorChar) > 0 Then
                CurrentProjectPath = Replace(Dlg.FileName, Application.StartupPath & IO.Path.DirectorySeparatorChar, "")
            Else
                CurrentProjectPath = Dlg.FileName
            End If

            LoadProject(CurrentProjectPath)

        ElseIf DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            ' Cancel returns at once; any result other than OK or Cancel also falls through
            ' without loading anything.
            Exit Sub
        End If

    End Sub

    Private Sub mnuCLOSEPROJECT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCLOSEPROJECT.Click

        'プロジェクトを閉じ、現在保持している情報をクリアする
        SaveProject()
        ' The project is saved before InitForm clears the form's state, so closing keeps the last
        ' changes on disk.
        InitForm()

    End Sub

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    '画像一覧でアイテムを右クリックした際の処理

    Private Sub tsmPICTURE_OPEN_APP_ALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPICTURE_OPEN_APP_ALL.Click

        '全ての画像を出力する（プログラムの設定の都合上複数画像を表示出来る・ワイルドカードが設定されている場合すべて表示される）

        OpenPictureProgramView(ReadConfig(CurrentProjectPath, "Open App 2 Path"), Val(ctmPICTURE.Tag), False)

    End Sub

    ''' <summary>
    ''' Same call as the handler above, reading the external program from the project setting "Open
    ''' App 2 Path" and the picture number from ctmPICTURE.Tag; the last argument True limits the
    ''' output to the selected pictures.
    ''' </summary>
    Private Sub tsmPICTURE_OPEN_APP_SELECT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPICTURE_OPEN_APP_SELECT.Click

        '選択されている画像を出力する（プログラムの設定の都合上複数画像を表示出来る・ワイルドカードが設定されている場合すべて表示される）

        OpenPictureProgramView(ReadConfig(CurrentProjectPath, "Open App 2 Path"), Val(ctmPICTURE.Tag), True)

    End Sub

    ''' <summary>
    ''' The current view is saved under DisplayType before the album is shown, and the album to open
    ''' is taken from this menu item's Tag.
    ''' </summary>
    Private Sub tsmPICTURE_OPEN_ALBUM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPICTURE_OPEN_ALBUM.Click

        'アルバムとして開く

        SaveState(DisplayType, Nothing)

        Dim AlbumName As String
        AlbumName = tsmPICTURE_OPEN_ALBUM.Tag

        DispAlbumFile(AlbumName, LoadAsync)

    End Sub

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    'アルバムの作成/移動

    Private Sub tsmiNEWALBUM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNEWALBUM.Click

        'アルバム作成フォームへ遷移し、選択された結果次第で処理を行う

        If SelectedItemCount = 0 Then
            ' Nothing selected means nothing to move, so the album dialog is not even shown.
            MsgBox("移動する画像を選択してください")
            Exit Sub
        End If

        Dim Dlg As New CreateAlbum
        Dim no As String
        Dim i As CatalogEdit
        Dim FilePath As String

        ' Everything below runs only when the dialog returns OK; Processing and the disabled form
        ' are restored after the Try even when the Catch handles an error.
        If Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '成功した場合

            Processing = True
            Me.Enabled = False

            MiniSlideViewDispose()

            Try

                ' CreateAlbum returns the new album's directory name; the album folder is that
                ' name under the library folder, and its catalog.xif is created before any picture
                ' is moved in.
                no = CreateAlbum(Dlg.AlbumName, Dlg.AlbumDirectoryName, "")

                FilePath = CurrentProjectLibraryFolder & "/" & no

                i = New CatalogEdit(FilePath & "/catalog.xif")

                i.Create()

                'アルバムへのインデックス情報を移動する（ただし、アルバムモードの場合元ファイル側のインデックス情報を消す必要あり）

                Dim SourceCatalogFile As System.Xml.XmlDocument
                Dim SourcePath As String
                Dim DestCatalogFile As System.Xml.XmlDocument

                ' In album view every displayed picture comes from one album, so the first entry's
                ' folder is the source. Both catalogs are loaded here, changed in memory by the
                ' six-argument move and written once after the loop. In other views the
                ' four-argument move is used and no catalog is held open here.
                If DisplayType = xbFindType.Album Then

                    SourcePath = dsCurrentBmp(0).FileInfo.FolderPath

                    SourceCatalogFile = New Xml.XmlDocument
                    SourceCatalogFile.Load(SourcePath & "/catalog.xif")

                    DestCatalogFile = New Xml.XmlDocument
                    DestCatalogFile.Load(FilePath & "/catalog.xif")

                End If

                Dim PicNo As Integer

                Dim cnt As Integer = 0
                Dim FailCnt As Integer = 0
                ' MaxCnt is fixed before the loop; it sets the splash bar maximum and is the
                ' denominator in the "cnt / MaxCnt" progress text.
                Dim MaxCnt As Integer = SelectedItemCount '(一覧に格納されているトータルの画像数)

                'メッセージ専用フォームを生成してメッセージを表示する
                frmSplash = New SplashForm
                frmSplash.prgValue = 0
                frmSplash.prgMaximum = MaxCnt
                frmSplash.Text = "新規アルバムへ移動中・・・"
                frmSplash.Msg = "ファイル数を移動中・・・"
                frmSplash.Show(Me)

                Dim dt As csFileInfo

                ' SelectedItem keys are indexes into dsCurrentBmp, and each value is the
                ' csFileInfo of that picture, giving the folder and file name to move.
                For Each PicNo In SelectedItem.Keys

                    cnt = cnt + 1

                    ' DoEvents lets the splash form repaint on each pass of this otherwise
                    ' blocking loop.
                    System.Windows.Forms.Application.DoEvents()
                    frmSplash.PerformStep()

                    '進捗度を表示
                    frmSplash.Msg = "ファイル数を移動中( " & cnt & " / " & MaxCnt & " )"
                    frmSplash.Refresh()

                    dt = SelectedItem(PicNo)

                    ' The picture's open stream and its source and thumbnail bitmaps are released
                    ' before the move, so this form no longer holds the file while it is moved.
                    If Not IsNothing(dsCurrentBmp(Val(PicNo)).FStream) Then
                        dsCurrentBmp(Val(PicNo)).FStream.Close()
                        dsCurrentBmp(Val(PicNo)).FStream.Dispose()
                        dsCurrentBmp(Val(PicNo)).FStream = Nothing
                    End If

                    ImageClose(dsCurrentBmp(Val(PicNo)).SourceBmp)
                    ImageClose(dsCurrentBmp(Val(PicNo)).ThumbBmp)

                    ' A picture that fails to move is skipped and counted, and the loop continues.
                    ' It is reported after the loop and still removed from the display afterwards.
                    Try
                        If DisplayType = xbFindType.Album Then

                            Call MoveFileInfoOnAlbumFileToAlbumFile(SourceCatalogFile, dt.FolderPath, dt.FileName, DestCatalogFile, CurrentProjectLibraryFolder & "/" & no, dt.FileName)

                        Else

                            MoveFileInfoOnAlbumFileToAlbumFile(dt.FolderPath, dt.FileName, CurrentProjectLibraryFolder & "/" & no, dt.FileName)

                        End If
                    Catch ex As Exception
                        FailCnt = FailCnt + 1
                    End Try

                Next

                'カタログデータ保存

                If DisplayType = xbFindType.Album Then

                    ' The in-memory catalog edits reach disk only here; an exception escaping
                    ' before this point leaves both album catalogs as they were on disk.
                    SourceCatalogFile.Save(SourcePath & "/catalog.xif")
                    DestCatalogFile.Save(FilePath & "/catalog.xif")

                End If

                ' The state is saved while the moved pictures are still in dsCurrentBmp; the
                ' empty-album check below reads the album id from this saved list.
                SaveState(DisplayType, Nothing)

                ' The splash is hidden and the main form activated before the splash is closed, so
                ' focus returns to the main form.
                frmSplash.Visible = False

                Me.Activate()

                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing

                ' Failures were counted per picture inside the loop, so one message reports them
                ' all. The failed pictures are removed from the display below along with the rest.
                If FailCnt > 0 Then
                    MsgBox("移動できなかった画像があります( " & FailCnt & " 件 )")
                End If

                '削除処理
                DeleteSelectedItemDim(False)

                'スクロール系を現在の位置に設定
                ScrollValueSet()

                'バーの再描画
                pnlVIEWBOARD.Refresh()

                ' Cleanup applies only in album view and only when no picture remains displayed
                ' after the removal.
                If DisplayType = xbFindType.Album Then

                    If DisplayItemCount = 0 Then

                        '残り数が０件の場合（アルバムモードのみ）

                        '残り数が０件の場合

                        'もし現在空のアルバムと等しいアルバムへいる場合

                        Dim HasDispAlbumNo As String
                        Dim isDeleted As Boolean

                        ' The Album state saved before the removal still holds the earlier list,
                        ' so its first entry gives the album id even though the display is now
                        ' empty.
                        Dim s As DispState = hasDispState(xbFindType.Album)
                        HasDispAlbumNo = s.Bmp(0).FileInfo.AlbumId

                        isDeleted = False

                        If AlbumList.Count <> 0 Then
                            ' cnt is reused here as the AlbumList index. The album is deleted only
                            ' when its entry's Count is zero or less, and only the first matching
                            ' entry is processed.
                            For cnt = 0 To AlbumList.Count - 1
                                If AlbumList(cnt).DirectoryName = HasDispAlbumNo Then
                                    If AlbumList(cnt).Count <= 0 Then
                                        Dim ProcessAlbum As AlbumInfo
                                        ProcessAlbum = AlbumList(cnt)

                                        If IO.File.Exists(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo & "/catalog.xif") Then
                                            IO.File.Delete(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo & "/catalog.xif")
                                        End If

                                        ' Directory.Delete without the recursive flag removes only
                                        ' an empty directory; otherwise it throws, and the outer
                                        ' Catch shows the message.
                                        If IO.Directory.Exists(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo) Then
                                            IO.Directory.Delete(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo)
                                        End If

                                        If IO.Directory.Exists(CurrentProjectThumbFolder & "/" & HasDispAlbumNo) Then
                                            IO.Directory.Delete(CurrentProjectThumbFolder & "/" & HasDispAlbumNo)
                                        End If

                                        AlbumList.Remove(ProcessAlbum)
                                        isDeleted = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        ' A deleted album's saved states would point at a missing folder. Both the
                        ' Album and AlbumFile states are dropped, DisplayType becomes None, and a
                        ' left click on the first library tree node is simulated to show it.
                        If isDeleted = True Then
                            'アルバムが削除された場合、参照が無効になるので閉じる必要がある

                            '-----------------------
                            '全てのアルバムと画像を閉じギャラリーに表示されたものを開く

                            'すべての画像保存状態を削除する
                            DeleteState(xbFindType.Album)
                            DeleteState(xbFindType.AlbumFile)
                            'Openに移動
                            DisplayType = xbFindType.None

                            'フォルダビューの0番目を選択
                            trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(0), Windows.Forms.MouseButtons.Left, 1, 0, 0))
                            '-----------------------

                        Else
                            ' The album still exists, so its now-empty state is saved again under
                            ' Album.
                            SaveState(xbFindType.Album, Nothing)
                        End If
                    End If


                End If

            Catch ex As Exception
                ' The splash may already be closed when the error occurs, so it is closed only if
                ' frmSplash is still set; the message is then shown and the form is re-enabled
                ' below.
                If Not IsNothing(frmSplash) Then
                    frmSplash.Close()
                    frmSplash.Dispose()
                    frmSplash = Nothing
                End If
                MessageBox.Show(ex.Message)
            End Try

            Me.Enabled = True
            Processing = False

        End If

    End Sub

    '-----------------------------------------------------------------
    'アルバムの作成/移動処理

    Private Sub tsmPICTURE_MOVE_ALBUM_GroupItems_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Builds the album list for one group submenu when the pointer enters it. The parent
        ' menu's Tag names the album to exclude, and the group item's Tag names the group to
        ' match.
        Dim tsTarget As ToolStripMenuItem = sender

        Dim CurrentAlbum As String = tsmPICTURE_MOVE_ALBUM.Tag
        Dim GroupName As String = tsTarget.Tag

        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－

        If tsTarget.DropDownItems.Count = 0 Then

            Dim Flg As Boolean
            Dim Tmp As String

            ' The project setting picks which albums appear. "1" lists every album in the group,
            ' "2" only those with LibraryVisible, "3" only those with ListVisible, and any other
            ' value lists none.
            Tmp = ReadConfig(CurrentProjectPath, "Context Option Album Disp Flg")

            Dim ObjList As New List(Of ToolStripMenuItem)
            Dim Item As ToolStripMenuItem

            For Each ar As AlbumInfo In AlbumList

                If Not ar.DirectoryName = CurrentAlbum AndAlso ar.GroupID = GroupName Then

                    Flg = False

                    Select Case Tmp
                        Case "1" '全てのアルバムを抽出

                            Flg = True

                        Case "2"

                            If ar.LibraryVisible Then

                                Flg = True

                            End If

                        Case "3"

                            If ar.ListVisible Then

                                Flg = True

                            End If

                    End Select

                    If Flg Then

                        ' Long names are cut for the menu. A 30-character name shows its first 25
                        ' characters plus "...", and a name of exactly 25 characters keeps all of
                        ' them with "..." added.
                        If Len(ar.AlbumName) >= 25 Then
                            Item = New ToolStripMenuItem(Mid(ar.AlbumName, 1, 25) & "...")
                        Else
                            Item = New ToolStripMenuItem(ar.AlbumName)
                        End If
                        ' The Tag carries the album's directory name;
                        ' tsmPICTURE_MOVE_ALBUM_Items_Click reads it as the move target.
                        Item.Tag = ar.DirectoryName

                        ObjList.Add(Item)
                        AddHandler Item.Click, AddressOf tsmPICTURE_MOVE_ALBUM_Items_Click

                    End If

                End If

            Next

            tsTarget.DropDownItems.AddRange(ObjList.ToArray)

        End If

    End Sub

    ''' <summary>
    ''' Moves the selected pictures into the existing album named by the clicked item's Tag,
    ''' following the same sequence as the new-album handler after a confirmation.
    ''' </summary>
    Private Sub tsmPICTURE_MOVE_ALBUM_Items_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If SelectedItemCount = 0 Then
            MsgBox("移動する画像を選択してください")
            Exit Sub
        End If

        '各アルバムへの移動を行う
        Dim AlbumDirectoryName As String
        Dim AlbumName As String

        AlbumDirectoryName = sender.Tag

        ' The display name is looked up only for the confirmation text; the move itself uses the
        ' directory name.
        AlbumName = GetAlbumName(CurrentProjectLibraryFolder, AlbumList, AlbumDirectoryName)

        ' Any answer other than OK returns before Processing is set or anything is touched.
        If MsgBox("選択された画像をアルバム【" & AlbumName & "】に移動します" & vbCrLf & "よろしいですか？", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        Processing = True
        Me.Enabled = False

        'ミニスライドショーを閉じる
        MiniSlideViewDispose()

        Try

            '移動先アルバムがまだ作成されていない場合新規アルバムとして作成する---
            Dim AlbumPath As String = CurrentProjectLibraryFolder & "/" & AlbumDirectoryName
            ' Create is called on the destination catalog before anything moves, so a target album
            ' without a catalog gets one.
            Dim i As CatalogEdit = New CatalogEdit(AlbumPath & "/catalog.xif")
            i.Create()
            '-------------------------------------------------------------------------------


            '移動先がアルバムであれば、移動元の情報を保持する必要がある
            'また、アルバムである場合、あらかじめAlbumのCatalogファイルを開いておく必要がある
            'その際、アルバムモードからの移動であれば移動元のアルバムのCatalogファイルを開いておく必要がある


            Dim SourceCatalogFile As System.Xml.XmlDocument
            Dim SourcePath As String
            Dim DestCatalogFile As System.Xml.XmlDocument

            ' As in the new-album move, album view loads the source album's catalog and the
            ' destination catalog once for in-memory editing across the whole loop.
            If DisplayType = xbFindType.Album Then

                SourcePath = dsCurrentBmp(0).FileInfo.FolderPath

                SourceCatalogFile = New Xml.XmlDocument
                SourceCatalogFile.Load(SourcePath & "/catalog.xif")

                DestCatalogFile = New Xml.XmlDocument
                DestCatalogFile.Load(AlbumPath & "/catalog.xif")

            End If


            Dim PicNo As Integer

            Dim cnt As Integer = 0
            Dim FailCnt As Integer = 0
            Dim MaxCnt As Integer = SelectedItemCount '(一覧に格納されているトータルの画像数)

            'メッセージ専用フォームを生成してメッセージを表示する
            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = MaxCnt
            frmSplash.Text = "ファイル移動中・・・"
            frmSplash.Msg = "ファイルを移動中・・・"
            frmSplash.Show(Me)

            Dim dt As csFileInfo

            For Each PicNo In SelectedItem.Keys

                cnt = cnt + 1

                System.Windows.Forms.Application.DoEvents()
                frmSplash.PerformStep()

                '進捗度を表示
                frmSplash.Msg = "ファイル移動中( " & cnt & " / " & MaxCnt & " )"
                frmSplash.Refresh()

                dt = SelectedItem(PicNo)

                ' Releasing the stream and bitmaps first keeps this form from holding the file
                ' during the move.
                If Not IsNothing(dsCurrentBmp(Val(PicNo)).FStream) Then
                    dsCurrentBmp(Val(PicNo)).FStream.Close()
                    dsCurrentBmp(Val(PicNo)).FStream.Dispose()
                    dsCurrentBmp(Val(PicNo)).FStream = Nothing
                End If

                ImageClose(dsCurrentBmp(Val(PicNo)).SourceBmp)
                ImageClose(dsCurrentBmp(Val(PicNo)).ThumbBmp)

                ' A failing picture is skipped, counted and reported, as in the new-album move.
                Try
                    If DisplayType = xbFindType.Album Then

                        Call MoveFileInfoOnAlbumFileToAlbumFile(SourceCatalogFile, dt.FolderPath, dt.FileName, DestCatalogFile, CurrentProjectLibraryFolder & "/" & AlbumDirectoryName, dt.FileName)

                    Else

                        MoveFileInfoOnAlbumFileToAlbumFile(dt.FolderPath, dt.FileName, CurrentProjectLibraryFolder & "/" & AlbumDirectoryName, dt.FileName)

                    End If
                Catch ex As Exception
                    FailCnt = FailCnt + 1
                End Try

            Next

            ' Both catalogs are written once after all pictures are processed, including the
            ' changes made before any individual failure.
            If DisplayType = xbFindType.Album Then

                SourceCatalogFile.Save(SourcePath & "/catalog.xif")
                DestCatalogFile.Save(AlbumPath & "/catalog.xif")

            End If

            SaveState(DisplayType, Nothing)

            frmSplash.Visible = False

            Me.Activate()

            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing

            ' All per-picture failures from the loop are reported here in one count.
            If FailCnt > 0 Then
                MsgBox("移動できなかった画像があります( " & FailCnt & " 件 )")
            End If

            '削除処理
            DeleteSelectedItemDim(False)

            'スクロール系を現在の位置に設定
            ScrollValueSet()

            'バーの再描画
            pnlVIEWBOARD.Refresh()

            ' The same empty-album cleanup as in the new-album move: in album view with nothing
            ' left displayed, the source album is removed once its AlbumList count reaches zero.
            If DisplayType = xbFindType.Album Then

                If DisplayItemCount = 0 Then

                    '残り数が０件の場合（アルバムモードのみ）

                    '残り数が０件の場合

                    'もし現在空のアルバムと等しいアルバムへいる場合

                    Dim HasDispAlbumNo As String
                    Dim isDeleted As Boolean

                    ' The saved Album state still lists the pictures from before the removal,
                    ' which is why its first entry can name the album.
                    Dim s As DispState = hasDispState(xbFindType.Album)
                    HasDispAlbumNo = s.Bmp(0).FileInfo.AlbumId

                    isDeleted = False

                    If AlbumList.Count <> 0 Then
                        For cnt = 0 To AlbumList.Count - 1
                            If AlbumList(cnt).DirectoryName = HasDispAlbumNo Then
                                If AlbumList(cnt).Count <= 0 Then
                                    Dim ProcessAlbum As AlbumInfo
                                    ProcessAlbum = AlbumList(cnt)

                                    If IO.File.Exists(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo & "/catalog.xif") Then
                                        IO.File.Delete(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo & "/catalog.xif")
                                    End If

                                    If IO.Directory.Exists(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo) Then
                                        IO.Directory.Delete(CurrentProjectLibraryFolder & "/" & HasDispAlbumNo)
                                    End If

                                    If IO.Directory.Exists(CurrentProjectThumbFolder & "/" & HasDispAlbumNo) Then
                                        IO.Directory.Delete(CurrentProjectThumbFolder & "/" & HasDispAlbumNo)
                                    End If

                                    AlbumList.Remove(ProcessAlbum)
                                    isDeleted = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    ' After a deletion the Album and AlbumFile states are discarded and the first
                    ' library node is shown; otherwise the empty album's state is saved again.
                    If isDeleted = True Then
                        'アルバムが削除された場合、参照が無効になるので閉じる必要がある

                        '-----------------------
                        '全てのアルバムと画像を閉じギャラリーに表示されたものを開く

                        'すべての画像保存状態を削除する
                        DeleteState(xbFindType.Album)
                        DeleteState(xbFindType.AlbumFile)
                        'Openに移動
                        DisplayType = xbFindType.None

                        'フォルダビューの0番目を選択
                        trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(0), Windows.Forms.MouseButtons.Left, 1, 0, 0))
                        '-----------------------

                    Else
                        SaveState(xbFindType.Album, Nothing)
                    End If
                End If


            End If

        Catch ex As Exception
            If Not IsNothing(frmSplash) Then
                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing
            End If
            MessageBox.Show(ex.Message)
        End Try

        Me.Enabled = True
        Processing = False

    End Sub

    ''' <summary>
    ''' Removes the selected pictures from dsCurrentBmp and from lsvMAIN and lowers the counters.
    ''' The kept entries keep their order but shift to new indexes: five items with 1 and 3 selected
    ''' leave old 0, 2 and 4 at 0, 1 and 2.
    ''' </summary>
    Private Sub DeleteSelectedItemDim(Optional ByVal AutoRefresh As Boolean = True)

        '選択されている項目をDISPLAY上から削除する

        Dim cnt As Integer

        Dim DelPicNo As Hashtable = New Hashtable
        Dim NewBmp As List(Of BitmapInfo) = New List(Of BitmapInfo)

        Dim NewCnt As Integer = 0
        Dim SelectedItemCnt As Integer = 0

        Dim tmp As ListViewItem

        ' The loop runs by index, so only SelectedItem keys that are valid indexes into
        ' dsCurrentBmp are collected for deletion.
        For cnt = 0 To dsCurrentBmp.Count - 1

            If SelectedItem.ContainsKey(cnt) Then
                DelPicNo.Add(cnt, Nothing)
            Else
                NewBmp.Add(dsCurrentBmp(cnt))
                NewCnt = NewCnt + 1
            End If

        Next

        ' ExitEvents is True only while the selected list view items are removed and is cleared
        ' right after.
        ExitEvents = True
        For Each tmp In lsvMAIN.SelectedItems
            lsvMAIN.Items.Remove(tmp)
        Next
        ExitEvents = False

        dsCurrentBmp = NewBmp

        ' Each removed picture lowers SelectedItemCount, AllItemCount and DisplayItemCount by one
        ' and drops its key from SelectedItem.
        For Each PicNo As Integer In DelPicNo.Keys

            SelectedItem.Remove(PicNo)

            SelectedItemCount = SelectedItemCount - 1
            AllItemCount = AllItemCount - 1
            DisplayItemCount = DisplayItemCount - 1

        Next

        ' With AutoRefresh True the scroll bar goes back to 0 and both views repaint; the album
        ' moves pass False and call ScrollValueSet and repaint themselves to keep the current
        ' position.
        ClearDispFileInfo()

        If AutoRefresh Then
            'スクロールバーを初期値にする
            SetScrollBar(0, xbFindType.None)
            'バーの再描画
            pnlVIEWBOARD.Refresh()
            lsvMAIN.Refresh()

        End If

    End Sub

    '-----------------------------------------------------------------
    'タグによるファイル表示機能

    Private Sub tsmPICTURE_OPEN_TAG_Items_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The current view is saved before switching, and the tag to show is the menu item's text,
        ' so that text must be the exact tag name.
        SaveState(DisplayType, Nothing)

        Dim tsTarget As ToolStripMenuItem = sender

        DispTagFile(tsTarget.Text, LoadAsync)

    End Sub

    '-----------------------------------------------------------------

    '-----------------------------------------------------------------
    'ウィンドウ関連の操作メニュー

    Private Sub mnuWINDOW_BORDERSTYLE_NORMAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWINDOW_BORDERSTYLE_NORMAL.Click

        ' The border style changes go through SetWindowStyle, while the window state items below
        ' set WindowState directly.
        SetWindowStyle(Windows.Forms.FormBorderStyle.Sizable)

    End Sub

    Private Sub mnuWINDOW_BORDERSTYLE_NONE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWINDOW_BORDERSTYLE_NONE.Click

        SetWindowStyle(Windows.Forms.FormBorderStyle.None)

    End Sub

    Private Sub mnuWINDOW_MAXIMIZE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWINDOW_MAXIMIZE.Click

        Me.WindowState = FormWindowState.Maximized

    End Sub

    Private Sub mnuWINDOW_DEFAULT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWINDOW_DEFAULT.Click

        Me.WindowState = FormWindowState.Normal

    End Sub

    Private Sub mnuWINDOW_MINIMIZE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWINDOW_MINIMIZE.Click

        Me.WindowState = FormWindowState.Minimized

    End Sub

    Private Sub mnuWINDOW_MENU_HIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWINDOW_MENU_HIDE.Click

        ' Shows the menu bar when it is hidden and hides it when shown, going by MenuStrip1's
        ' current visibility.
        MenuVisibleSet(Not MenuStrip1.Visible)

    End Sub

    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click

        ' The toolbar label acts as the same toggle as the window menu item above.
        MenuVisibleSet(Not MenuStrip1.Visible)

    End Sub

    '-----------------------------------------------------------------

End Class
