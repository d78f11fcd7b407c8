' Routes the XB form's menu and toolbar-menu commands to view switches, option dialogs, slide,
' print and editor launches, and to restoring files from Trush views into the library. View
' switches either feed a synthetic left click on a fixed root node of trvLIBRARY into its click
' handler, or select a tabLIBRARY page and call the tab-change handler directly. The option
' dialogs take paths and lists from the form, and on OK they reload settings or the whole project.
' The restore handlers close each selected item's bitmaps and move its catalog entry through the
' MoveFileInfo helpers. They then remove the items from the view, and once the view is empty they
' delete the emptied folders and state and reopen tree node 4.
Option Explicit On
Option Strict Off
Imports System.IO
Imports System.Xml
Imports csUX = csCore.Forms
Imports System.Runtime.InteropServices
Imports csCore

Partial Public Class XB
    Inherits csUX.csXBForm

#Region "メニュー入力処理(M)"
    ''' <summary>
    ''' Only a right-button press replaces the form's ContextMenuStrip, and left or middle presses
    ''' leave it as it is. The new strip has no items, so whatever strip was assigned before is not
    ''' shown from these areas.
    ''' </summary>
    Private Sub NonContextControl_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, MenuStrip1.MouseDown, pnlFILEINFO.MouseDown, flpFILEINFO.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then Me.ContextMenuStrip = New ContextMenuStrip()
        '右ボタンにContextMenuStripがある場合、クラッシュのため、
        '無意味なContextMenuStripと交換する
    End Sub

    ''' <summary>
    ''' The mnuDISP and tsmMENU_DISP handlers both go through the SetDisplay helpers, so the main
    ''' menu and the toolbar menu switch views by one path.
    ''' </summary>
    Private Sub mnuDISP_ALBUM_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_ALBUM.Click
        Call SetDisplay_Album()
    End Sub

    Private Sub mnuDISP_TAG_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_TAG.Click
        Call SetDisplay_Tag()
    End Sub

    Private Sub mnuDISP_QUEUE_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_QUEUE.Click
        Call SetDisplay_Queue()
    End Sub

    Private Sub mnuDISP_KEYWORD_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_KEYWORD.Click
        Call SetDisplay_Keyword()
    End Sub

    Private Sub mnuDISP_TRUSH_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_TRUSH.Click
        Call SetDisplay_Trush()
    End Sub

    Private Sub mnuDISP_TAGTREE_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_TAGTREE.Click
        Call SetDisplay_TagTree()
    End Sub

    Private Sub mnuDISP_TAGLIST_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_TAGLIST.Click
        Call SetDisplay_TagList()
    End Sub

    Private Sub mnuDISP_MINIALBUM_Click(sender As System.Object, e As System.EventArgs) Handles mnuDISP_MINIALBUM.Click
        Call SetDisplay_MiniAlbum()
    End Sub

    ''' <summary>
    ''' This menu offers four of the eight views: Album, Tag, Keyword and MiniAlbum.
    ''' </summary>
    Private Sub tsmMENU_DISP_ALBUM_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_DISP_ALBUM.Click
        Call SetDisplay_Album()
    End Sub

    Private Sub tsmMENU_DISP_TAG_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_DISP_TAG.Click
        Call SetDisplay_Tag()
    End Sub

    Private Sub tsmMENU_DISP_KEYWORD_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_DISP_KEYWORD.Click
        Call SetDisplay_Keyword()
    End Sub

    Private Sub tsmMENU_DISP_MINIALBUM_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_DISP_MINIALBUM.Click
        Call SetDisplay_MiniAlbum()
    End Sub

    ''' <summary>
    ''' Each tsmMENU command forwards its own sender and e, so the target handler gets the menu item
    ''' as sender, not its usual control.
    ''' </summary>
    Private Sub tsmMENU_EXEC_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_EXEC.Click
        cmdEXEC_Click(sender, e)
    End Sub

    Private Sub tsmMENU_LOCATIONMOVE_PARENT_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_LOCATIONMOVE_PARENT.Click
        tsbLOCATIONMOVE_PARENT_Click(sender, e)
    End Sub

    Private Sub tsmMENU_ALBUM_MANAGER_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_ALBUM_MANAGER.Click
        ctmLIBRARY_ALBUM_MANAGER_Click(sender, e)
    End Sub

    Private Sub tsmMENU_TAG_MANAGER_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_TAG_MANAGER.Click
        ctmLIBRARY_TAG_MANAGER_Click(sender, e)
    End Sub

    Private Sub tsmMENU_KEYWORD_MANAGER_Click(sender As Object, e As System.EventArgs) Handles tsmMENU_KEYWORD_MANAGER.Click
        ctmLIBRARY_KEYWORD_MANAGER_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Builds a left single click at (0,0) on root node 0 and calls the tree's click handler
    ''' directly, so the view changes as if the user had clicked. The SetDisplay helpers assume a
    ''' fixed root order of 0 Album, 1 Tag, 2 Queue, 3 Keyword and 4 Trush. Reordering the tree's
    ''' roots would change which view each menu opens, and fewer than five roots makes Nodes(4)
    ''' throw.
    ''' </summary>
    Private Sub SetDisplay_Album()
        trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(0), Windows.Forms.MouseButtons.Left, 1, 0, 0))
    End Sub

    Private Sub SetDisplay_Tag()
        trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(1), Windows.Forms.MouseButtons.Left, 1, 0, 0))
    End Sub

    Private Sub SetDisplay_Queue()
        trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(2), Windows.Forms.MouseButtons.Left, 1, 0, 0))
    End Sub

    Private Sub SetDisplay_Keyword()
        trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(3), Windows.Forms.MouseButtons.Left, 1, 0, 0))
    End Sub

    Private Sub SetDisplay_Trush()
        trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(4), Windows.Forms.MouseButtons.Left, 1, 0, 0))
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged fires only when the index actually changes, so the handler is called
    ''' explicitly to run even when tab 1 is already selected. When the index does change, it may
    ''' run twice. The handler receives Nothing as e.
    ''' </summary>
    Private Sub SetDisplay_TagTree()
        tabLIBRARY.SelectedIndex = 1
        tabLIBRARY.Select()
        tabLIBRARY_SelectedIndexChanged(tabLIBRARY, Nothing)
        ' The inner tabTAG page is set last, to 0 for the tree here and to 1 for the list in
        ' SetDisplay_TagList.
        tabTAG.SelectedIndex = 0
    End Sub

    Private Sub SetDisplay_TagList()
        tabLIBRARY.SelectedIndex = 1
        tabLIBRARY.Select()
        tabLIBRARY_SelectedIndexChanged(tabLIBRARY, Nothing)
        tabTAG.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' MiniAlbum is outer page 3 and has no inner tab to choose.
    ''' </summary>
    Private Sub SetDisplay_MiniAlbum()
        tabLIBRARY.SelectedIndex = 3
        tabLIBRARY.Select()
        tabLIBRARY_SelectedIndexChanged(tabLIBRARY, Nothing)
    End Sub

    ''' <summary>
    ''' Passes the current project paths, tag, extension and size lists and the license mode into
    ''' the dialog. Cancel changes nothing. Dispose runs on both outcomes, because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub OpenProjectOptionForm()
        Dim frmProjectOption As New ProjectOptionForm
        frmProjectOption.SystemConfigPath = "SystemSetting.cfg"
        frmProjectOption.SystemThemePath = SystemThemePath
        frmProjectOption.ProjectConfigPath = CurrentProjectPath
        frmProjectOption.ProjectLibraryFolder = CurrentProjectLibraryFolder
        frmProjectOption.ProjectThumbFolder = CurrentProjectThumbFolder
        frmProjectOption.ProjectFilterFolder = CurrentProjectFilterFolder
        frmProjectOption.TagList = TagList
        frmProjectOption.ExtList = ExtList
        frmProjectOption.SizeList = SizeList
        frmProjectOption.LicenseMode = LicenseMode
        If frmProjectOption.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A ProjectReload flag forces a full cycle of save, settings reload and project
            ' reload. Without it, only the system settings, themes and view board are reloaded and
            ' the board is repainted.
            If frmProjectOption.ProjectReload = True Then
                MsgBox("プロジェクトの再読込が必要なオプションが変更されました" & vbCrLf & "強制的にプロジェクトの保存及び再読込処理が行われます", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly)
                ' Saving comes first, so LoadProject reads back the project as it stood, not the
                ' copy on disk from before.
                Call SaveProject()
                Call LoadSystemSetting()
                Call LoadProject(CurrentProjectPath)
            Else
                Call LoadSystemSetting()
                Call LoadThemes()
                Call LoadViewBoard()
                pnlVIEWBOARD.Refresh()
            End If
        End If
        frmProjectOption.Dispose()
    End Sub

    ''' <summary>
    ''' On OK only the system settings are reloaded and the board repainted, and themes are not
    ''' reloaded here.
    ''' </summary>
    Private Sub OpenSystemOptionForm()
        Dim frmSystemOption As New SystemOptionForm
        frmSystemOption.SystemConfigPath = "SystemSetting.cfg"
        frmSystemOption.SystemThemePath = SystemThemePath
        frmSystemOption.LicenseMode = LicenseMode
        If frmSystemOption.ShowDialog = Windows.Forms.DialogResult.OK Then
            Call LoadSystemSetting()
            pnlVIEWBOARD.Refresh()
        End If
        frmSystemOption.Dispose()
    End Sub

    ''' <summary>
    ''' Refused in the Album, Tag and Keyword views and in all three Trush views. Other display
    ''' types such as Queue and MiniAlbum pass through.
    ''' </summary>
    Private Sub OpenSlideForm()
        If DisplayType = xbFindType.Album Then
            MsgBox("アルバム表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Tag Then
            MsgBox("タグ表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Keyword Then
            MsgBox("キーワード表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Trush OrElse
            DisplayType = xbFindType.TrushSub OrElse
            DisplayType = xbFindType.TrushFile Then
            MsgBox("ゴミ箱表示時は使用できません")
            Exit Sub
        End If

        ' Only a missing list is rejected here. An empty dsCurrentBmp still opens the dialog,
        ' while OpenEditerForm also rejects a count of 0.
        If IsNothing(dsCurrentBmp) Then
            MsgBox("表示されている画像がありません")
            Exit Sub
        End If

        Dim frmSlide As New SlideViewSettingForm
        frmSlide.ContainerBmp = dsCurrentBmp.ToArray
        frmSlide.SelectedItemCount = SelectedItemCount
        If frmSlide.ShowDialog = Windows.Forms.DialogResult.OK Then
            '設定を取得
        End If
        frmSlide.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the same view gate as the slide form. It also needs a non-empty dsCurrentBmp and
    ''' exactly one selected item.
    ''' </summary>
    Private Sub OpenEditerForm()
        If DisplayType = xbFindType.Album Then
            MsgBox("アルバム表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Tag Then
            MsgBox("タグ表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Keyword Then
            MsgBox("キーワード表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Trush OrElse
            DisplayType = xbFindType.TrushSub OrElse
            DisplayType = xbFindType.TrushFile Then
            MsgBox("ゴミ箱表示時は使用できません")
            Exit Sub
        End If

        If IsNothing(dsCurrentBmp) OrElse dsCurrentBmp.Count = 0 Then
            MsgBox("表示されている画像がありません")
            Exit Sub
        End If
        If Me.SelectedItemCount <> 1 Then
            MsgBox("編集を行う画像を１枚選んでください")
            Exit Sub
        End If


        Dim SelFileInfo As csFileInfo
        ' SelectedItem maps display indexes to csFileInfo values. Its first key is taken, which
        ' here is the only one, and ElementAtOrDefault yields Nothing for an empty key set.
        Dim obj As Object = Me.SelectedItem(Me.SelectedItem.Keys.Cast(Of Object).ElementAtOrDefault(0))
        If obj Is Nothing Then
            SelFileInfo = Nothing
        Else
            SelFileInfo = CType(obj, csFileInfo)
        End If
        ' Joins the path with "/", so folder "C:\lib\A01" and file "x.jpg" give
        ' "C:\lib\A01/x.jpg".
        Dim strFilePath = SelFileInfo.FolderPath & "/" & SelFileInfo.FileName

        ' The project setting "Editer App Option" chooses the editor. "1" is the built-in
        ' EditerForm and "2" is an external program, and any other value makes the method do
        ' nothing.
        Dim app1Option As String = CatalogModules.ReadConfig(CurrentProjectPath, "Editer App Option")
        If app1Option = "1" Then
            ' The built-in editor opens only in Test license mode, and every other mode gets the
            ' message and returns.
            If Me.LicenseMode <> xbLicenseMode.Test Then
                MsgBox("未実装(作成中)です")
                Exit Sub
            End If
            Dim frmEditer As New csEdit.EditerForm
            frmEditer.ProjectConfigPath = CurrentProjectPath
            frmEditer.FormBackColor = Me.BackColor
            frmEditer.FormForeColor = Me.ForeColor
            frmEditer.TabBackColor = tabLIBRARY.TabBackColor
            frmEditer.TabForeColor = tabLIBRARY.TabForeColor
            If Me.SelectedItemCount <> 0 Then
                frmEditer.FilePath = strFilePath
            End If
            frmEditer.DispMode = "2" 'WinForm内表示
            frmEditer.ZoomInterpolationMode = "2" 'ズーム中補間モード

            ' The main form is hidden for the whole time the modal editor is open and shown again
            ' after it closes.
            Me.Visible = False
            frmEditer.ShowDialog()
            Me.Visible = True
            frmEditer.Dispose()
        ElseIf app1Option = "2" Then
            ' The form is disabled and shows a wait cursor, because the Shell call below blocks
            ' the UI thread until the external program exits.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Try
                ' The splash is shown modeless with this form as owner. DoEvents lets it paint
                ' before the blocking call starts.
                frmSplash = New SplashForm
                frmSplash.prgValue = 1
                frmSplash.prgMaximum = 1
                frmSplash.Text = "外部プログラム終了待機中・・・"
                frmSplash.Msg = "外部プログラム終了待機中・・・"
                frmSplash.Show(Me)
                Application.DoEvents()
                ' The command is the configured program path, a space, then the file path in
                ' quotes. For example, "edit.exe" and "C:\lib\A01/x.jpg" give edit.exe
                ' "C:\lib\A01/x.jpg". The quotes keep spaces in the file path as one argument, but
                ' the program path itself is not quoted.
                Dim Command As String = CatalogModules.ReadConfig(CurrentProjectPath, "Editer App 2 Path") & " " & """" & strFilePath & """"
                ' Wait=True with Timeout -1 waits with no time limit for the process to exit. The
                ' file's info is refreshed only after that. A program that cannot be started
                ' throws and lands in the Catch.
                Shell(Command, AppWinStyle.NormalFocus, True, -1)

                Call RefreshFileInfo(SelFileInfo.FolderPath, SelFileInfo.FileName)
            Catch ex As Exception
                MsgBox("外部プログラムの起動に失敗しました" & vbCrLf & "指定された外部プログラムが存在するか確認してください", MsgBoxStyle.Critical)
            Finally
                ' The Finally block closes the splash after both success and failure, and it
                ' clears the form-level frmSplash field.
                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing
            End Try
            ' Closes the source and thumbnail bitmaps of the first CurrentBmp entry whose folder
            ' and file name match the edited file, before the board is repainted. This runs even
            ' when the launch failed.
            Dim b As BitmapInfo
            For Each b In CurrentBmp
                If b.FolderPath = SelFileInfo.FolderPath AndAlso
                               b.FileName = SelFileInfo.FileName Then
                    ImageModules.ImageClose(b.SourceBmp)
                    ImageModules.ImageClose(b.ThumbBmp)
                    Exit For
                End If
            Next
            ' The form is re-enabled only after the bitmaps are closed. Activate brings it back in
            ' front of the external program's window.
            Me.Cursor = Cursors.Default
            Me.Enabled = True
            Me.Activate()
            pnlVIEWBOARD.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' Uses the same view gate and null-only image check as OpenSlideForm, then hands the array and
    ''' selection count to the print preview.
    ''' </summary>
    Private Sub OpenPrintForm()
        If DisplayType = xbFindType.Album Then
            MsgBox("アルバム表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Tag Then
            MsgBox("タグ表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Keyword Then
            MsgBox("キーワード表示時は使用できません")
            Exit Sub
        End If
        If DisplayType = xbFindType.Trush OrElse
            DisplayType = xbFindType.TrushSub OrElse
            DisplayType = xbFindType.TrushFile Then
            MsgBox("ゴミ箱表示時は使用できません")
            Exit Sub
        End If
        If IsNothing(dsCurrentBmp) Then
            MsgBox("表示されている画像がありません")
            Exit Sub
        End If

        Dim frmPrint As New PRTLib.PreviewForm
        frmPrint.ContainerBmp = dsCurrentBmp.ToArray
        frmPrint.SelectedItemCount = SelectedItemCount
        If frmPrint.ShowDialog = Windows.Forms.DialogResult.OK Then
            '設定を取得
        End If
        frmPrint.Dispose()
    End Sub

    ''' <summary>
    ''' The confirmation defaults to Cancel (DefaultButton2). Each SelectedItem key is an Integer
    ''' index into dsCurrentBmp, and its value is the file's csFileInfo. Both bitmaps are closed
    ''' before the catalog entry is moved, and afterwards the selected items are removed from the
    ''' view. strTrushFiePath ends up holding the folder of the last selected item.
    ''' </summary>
    Private Sub tsmTRUSH_ORGALBUM_RECOVERY_Click(sender As System.Object, e As System.EventArgs) Handles tsmTRUSH_ORGALBUM_RECOVERY.Click
        Try
            '現在のライブラリ内に元のアルバムが存在すればそこに戻す
            If MsgBox("選択されたファイル(" & SelectedItemCount & "枚)をライブラリに復元します" & vbCrLf & "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub
            Dim strTrushFiePath As String
            For Each obj As Object In Me.SelectedItem.Keys
                Dim SelFileInfo As csFileInfo
                Dim obj2 As Object = SelectedItem(obj)
                If obj2 Is Nothing Then
                    SelFileInfo = Nothing
                Else
                    SelFileInfo = CType(obj2, csFileInfo)
                End If
                strTrushFiePath = SelFileInfo.FolderPath
                Dim bmp As BitmapInfo = dsCurrentBmp(CType(obj, Integer))
                ImageModules.ImageClose(bmp.SourceBmp)
                ImageModules.ImageClose(bmp.ThumbBmp)

                Call Me.MoveFileInfoOnTrushFileToLibraryOrgAlbum(SelFileInfo.FolderPath, SelFileInfo.FileName)
            Next
            Call Me.DeleteSelectedItemDim(True)

            ' Cleanup runs only once the view is empty. It deletes catalog.xif, the folder, and
            ' its thumb twin, which is the same path with every "library" replaced by "thumb". For
            ' example, "C:\p\library\T\A01" pairs with "C:\p\thumb\T\A01". Directory.Delete is not
            ' recursive, so any remaining file makes it throw, and the Catch shows the message.
            If DisplayItemCount = 0 Then
                If System.IO.File.Exists(strTrushFiePath & "/catalog.xif") Then System.IO.File.Delete(strTrushFiePath & "/catalog.xif")
                System.IO.Directory.Delete(strTrushFiePath)
                System.IO.Directory.Delete(Replace(strTrushFiePath, "library", "thumb"))
                '親アルバムが空の場合も削除
                strTrushFiePath = Mid(strTrushFiePath, 1, InStrRev(strTrushFiePath, IO.Path.DirectorySeparatorChar) - 1)
                ' The line above cuts at the last DirectorySeparatorChar to get the parent, so
                ' "C:\p\library\T\A01" becomes "C:\p\library\T". The parent and its thumb twin are
                ' deleted only when it has no subfolders left.
                If System.IO.Directory.GetDirectories(strTrushFiePath).Count = 0 Then
                    System.IO.Directory.Delete(strTrushFiePath)
                    System.IO.Directory.Delete(Replace(strTrushFiePath, "library", "thumb"))
                End If

                ' Calls DeleteState for the three Trush levels, MiniAlbum and Album, and resets
                ' DisplayType. It then reopens the Trush root, node 4, through the same synthetic
                ' click the menus use.
                Call DeleteState(xbFindType.TrushFile)
                Call DeleteState(xbFindType.TrushSub)
                Call DeleteState(xbFindType.Trush)
                Call DeleteState(xbFindType.MiniAlbum)
                Call DeleteState(xbFindType.Album)
                Me.DisplayType = xbFindType.None

                trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(4), Windows.Forms.MouseButtons.Left, 1, 0, 0))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The CreateAlbum dialog supplies the name and folder name. Cancelling it returns before any
    ''' file is touched.
    ''' </summary>
    Private Sub tsmTRUSH_NEWALBUM_RECOVERY_Click(sender As System.Object, e As System.EventArgs) Handles tsmTRUSH_NEWALBUM_RECOVERY.Click
        Try
            '新しいアルバムを作成してそこに戻す
            If MsgBox("選択されたファイル(" & SelectedItemCount & "枚)をライブラリに復元します" & vbCrLf & "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub
            Dim NewAlbumID As String

            Dim create_frm As New Forms.CreateAlbum
            If create_frm.ShowDialog() = DialogResult.OK Then
                'キャンセルされなければDialogResult.OK が返ってくる
                NewAlbumID = Me.CreateAlbum(create_frm.AlbumName, create_frm.AlbumDirectoryName, "")
            Else
                Exit Sub
            End If

            ' The ID returned by CreateAlbum names the new folder under the library. A fresh
            ' catalog.xif is created there before any entry moves in, because the move helper
            ' loads it.
            Dim strDstFolderPath = CurrentProjectLibraryFolder & "/" & NewAlbumID
            Dim xmlDstCatalog As New CatalogEdit(strDstFolderPath & "/catalog.xif")
            xmlDstCatalog.Create()

            Dim strTrushFiePath As String
            For Each obj As Object In Me.SelectedItem.Keys
                Dim SelFileInfo As csFileInfo
                Dim obj2 As Object = SelectedItem(obj)
                If obj2 Is Nothing Then
                    SelFileInfo = Nothing
                Else
                    SelFileInfo = CType(obj2, csFileInfo)
                End If
                strTrushFiePath = SelFileInfo.FolderPath
                Dim bmp As BitmapInfo = dsCurrentBmp(CType(obj, Integer))
                ImageModules.ImageClose(bmp.SourceBmp)
                ImageModules.ImageClose(bmp.ThumbBmp)

                ' Each file keeps its name in the new album. The cleanup after the loop matches
                ' the original-album handler step for step.
                Call Me.MoveFileInfoOnTrushFileToLibraryNewAlbum(SelFileInfo.FolderPath, SelFileInfo.FileName, strDstFolderPath, SelFileInfo.FileName)
            Next
            Call Me.DeleteSelectedItemDim(True)


            If DisplayItemCount = 0 Then
                If System.IO.File.Exists(strTrushFiePath & "/catalog.xif") Then System.IO.File.Delete(strTrushFiePath & "/catalog.xif")
                System.IO.Directory.Delete(strTrushFiePath)
                System.IO.Directory.Delete(Replace(strTrushFiePath, "library", "thumb"))
                '親アルバムが空の場合も削除
                strTrushFiePath = Mid(strTrushFiePath, 1, InStrRev(strTrushFiePath, IO.Path.DirectorySeparatorChar) - 1)
                If System.IO.Directory.GetDirectories(strTrushFiePath).Count = 0 Then
                    System.IO.Directory.Delete(strTrushFiePath)
                    System.IO.Directory.Delete(Replace(strTrushFiePath, "library", "thumb"))
                End If

                Call DeleteState(xbFindType.TrushFile)
                Call DeleteState(xbFindType.TrushSub)
                Call DeleteState(xbFindType.Trush)
                Call DeleteState(xbFindType.MiniAlbum)
                Call DeleteState(xbFindType.Album)
                Me.DisplayType = xbFindType.None

                trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(4), Windows.Forms.MouseButtons.Left, 1, 0, 0))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for the first "file" element under root whose Name equals SrcFileName, and reads the
    ''' AlbumID and AlbumName stored on it. The destination is the library folder named by that
    ''' AlbumID. If that folder is gone, the album is recreated with the stored name and ID, and a
    ''' new catalog is created. If an element lacks any of the three attributes, GetNamedItem
    ''' returns Nothing and .Value throws.
    ''' </summary>
    Private Sub MoveFileInfoOnTrushFileToLibraryOrgAlbum(ByVal SrcFolderPath As String, ByVal SrcFileName As String)
        Dim strSrcCatalogPath As String = SrcFolderPath & "/catalog.xif"
        Dim xmlSrcCatlog As New XmlDocument
        xmlSrcCatlog.Load(strSrcCatalogPath)
        For Each xmlNode As Xml.XmlNode In xmlSrcCatlog.Item("root")
            If (xmlNode.Name = "file" AndAlso xmlNode.Attributes.GetNamedItem("Name").Value = SrcFileName) Then
                Dim AlbumID As String = xmlNode.Attributes.GetNamedItem("AlbumID").Value
                Dim AlbumName As String = xmlNode.Attributes.GetNamedItem("AlbumName").Value
                Dim strDstFolderPath = Me.CurrentProjectLibraryFolder & "/" & AlbumID
                Dim strDstCatalogPath As String = strDstFolderPath & "/catalog.xif"
                If Not System.IO.Directory.Exists(strDstFolderPath) Then
                    AlbumID = Me.CreateAlbum(AlbumName, AlbumID, "")
                    Dim xmlDstCatalog As New CatalogEdit(strDstCatalogPath)
                    xmlDstCatalog.Create()
                End If
                Dim xmlDstCatalog2 As New XmlDocument
                xmlDstCatalog2.Load(strDstCatalogPath)
                ' Both documents are edited in memory. The destination is saved here and the
                ' source after the loop, so every change CatalogEdit makes to either one is
                ' written back. The flags match those in the new-album helper.
                CatalogEdit(xmlSrcCatlog, xmlDstCatalog2, SrcFolderPath, strDstFolderPath, SrcFileName, False, True, False, True, False, True, True, False)
                xmlDstCatalog2.Save(strDstCatalogPath)
                Exit For
            End If
        Next
        ' The source catalog is saved even when no matching entry was found.
        xmlSrcCatlog.Save(strSrcCatalogPath)
    End Sub

    ''' <summary>
    ''' Moves one entry into a caller-chosen folder whose catalog.xif must already exist, because
    ''' Load throws otherwise. Both catalogs are saved after the single CatalogEdit call.
    ''' </summary>
    Private Sub MoveFileInfoOnTrushFileToLibraryNewAlbum(ByVal SrcFolderPath As String, ByVal SrcFileName As String, ByVal DstFolderPath As String, ByVal DstFileName As String)
        Dim strSrcCatalogPath As String = SrcFolderPath & "/catalog.xif"
        Dim strDstCatalogPath As String = DstFolderPath & "/catalog.xif"

        Dim xmlSrcCatlog As New XmlDocument
        xmlSrcCatlog.Load(strSrcCatalogPath)
        Dim xmlDstCatalog2 As New XmlDocument
        xmlDstCatalog2.Load(strDstCatalogPath)

        CatalogEdit(xmlSrcCatlog, xmlDstCatalog2, SrcFolderPath, DstFolderPath, SrcFileName, False, True, False, True, False, True, True, False)

        xmlSrcCatlog.Save(strSrcCatalogPath)
        xmlDstCatalog2.Save(strDstCatalogPath)
    End Sub
#End Region

End Class
