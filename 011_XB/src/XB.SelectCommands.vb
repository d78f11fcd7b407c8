' Partial code of the main XB form that handles the selection-stack menus and buttons, the display
' and tag-keymap toggles, the tool menus, the removal of thumbnail folders that have no matching
' album, and two bulk-selection commands (by tag and by duplicate hash). Each toggle follows the
' same order: flip the menu check, write the setting to the project config, then copy it into a
' form property. The bulk commands share form state: they disable the form and set Processing,
' then show frmSplash while looping. They mark matches through dsCurrentBmp(i).Checked and record
' them in the SelectedItem hashtable keyed by item index, with SelectedItemCount as the count.
' They finish by rebuilding the file-info panel.
Imports System.IO
Imports csCore
Imports csCore.Forms
Imports csCore.Lib.Arc
Imports csCore.Lib.Images
Imports csView
Imports csEdit
Imports quasaTro

#Region "クラス定義"

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "選択スタック用"

    ''''選択スタック状態表示
    Private Sub SelectStackStateDisp()
        '選択スタック
        mnuEDIT_SELECTSTACK_1.Checked = False
        mnuEDIT_SELECTSTACK_2.Checked = False
        mnuEDIT_SELECTSTACK_3.Checked = False
        mnuEDIT_SELECTSTACK_4.Checked = False
        mnuEDIT_SELECTSTACK_5.Checked = False
        ' Stack captions are read from the project config each time, so a rename takes effect on
        ' the next call to this routine.
        mnuEDIT_SELECTSTACK_1.Text = ReadConfig(Me.CurrentProjectPath, "SelectStackName1")
        mnuEDIT_SELECTSTACK_2.Text = ReadConfig(Me.CurrentProjectPath, "SelectStackName2")
        mnuEDIT_SELECTSTACK_3.Text = ReadConfig(Me.CurrentProjectPath, "SelectStackName3")
        mnuEDIT_SELECTSTACK_4.Text = ReadConfig(Me.CurrentProjectPath, "SelectStackName4")
        mnuEDIT_SELECTSTACK_5.Text = ReadConfig(Me.CurrentProjectPath, "SelectStackName5")
        ' Button captions are copied before the count suffix is added below, so buttons show only
        ' the name; their counts go to the separate lblSELECTSTACK_CNT labels instead.
        cmdSELECTSTACK_1.Text = mnuEDIT_SELECTSTACK_1.Text
        cmdSELECTSTACK_2.Text = mnuEDIT_SELECTSTACK_2.Text
        cmdSELECTSTACK_3.Text = mnuEDIT_SELECTSTACK_3.Text
        cmdSELECTSTACK_4.Text = mnuEDIT_SELECTSTACK_4.Text
        cmdSELECTSTACK_5.Text = mnuEDIT_SELECTSTACK_5.Text

        '選択してるスタック表示
        Select Case Me.SelectStackNo
            ' Only the stack equal to SelectStackNo gets a check and a "●" prefix on its button; a
            ' value outside 1–5 leaves all five unmarked, because every check was cleared above.
            Case 1
                mnuEDIT_SELECTSTACK_1.Checked = True
                cmdSELECTSTACK_1.Text = "●" & cmdSELECTSTACK_1.Text
            Case 2
                mnuEDIT_SELECTSTACK_2.Checked = True
                cmdSELECTSTACK_2.Text = "●" & cmdSELECTSTACK_2.Text
            Case 3
                mnuEDIT_SELECTSTACK_3.Checked = True
                cmdSELECTSTACK_3.Text = "●" & cmdSELECTSTACK_3.Text
            Case 4
                mnuEDIT_SELECTSTACK_4.Checked = True
                cmdSELECTSTACK_4.Text = "●" & cmdSELECTSTACK_4.Text
            Case 5
                mnuEDIT_SELECTSTACK_5.Checked = True
                cmdSELECTSTACK_5.Text = "●" & cmdSELECTSTACK_5.Text
        End Select
        ' The file count is appended to the menu text only, formatted with thousands separators: a
        ' stack named "Work" holding 1234 files reads "Work (1,234)" in the menu, while its button
        ' stays "Work" or "●Work".
        mnuEDIT_SELECTSTACK_1.Text = mnuEDIT_SELECTSTACK_1.Text & " (" & Format(Me.SelectStackFiles1.Count, "#,##0") & ")"
        mnuEDIT_SELECTSTACK_2.Text = mnuEDIT_SELECTSTACK_2.Text & " (" & Format(Me.SelectStackFiles2.Count, "#,##0") & ")"
        mnuEDIT_SELECTSTACK_3.Text = mnuEDIT_SELECTSTACK_3.Text & " (" & Format(Me.SelectStackFiles3.Count, "#,##0") & ")"
        mnuEDIT_SELECTSTACK_4.Text = mnuEDIT_SELECTSTACK_4.Text & " (" & Format(Me.SelectStackFiles4.Count, "#,##0") & ")"
        mnuEDIT_SELECTSTACK_5.Text = mnuEDIT_SELECTSTACK_5.Text & " (" & Format(Me.SelectStackFiles5.Count, "#,##0") & ")"


        ' The labels carry the same formatted count without the name, e.g. "(1,234)".
        lblSELECTSTACK_CNT_1.Text = "(" & Format(Me.SelectStackFiles1.Count, "#,##0") & ")"
        lblSELECTSTACK_CNT_2.Text = "(" & Format(Me.SelectStackFiles2.Count, "#,##0") & ")"
        lblSELECTSTACK_CNT_3.Text = "(" & Format(Me.SelectStackFiles3.Count, "#,##0") & ")"
        lblSELECTSTACK_CNT_4.Text = "(" & Format(Me.SelectStackFiles4.Count, "#,##0") & ")"
        lblSELECTSTACK_CNT_5.Text = "(" & Format(Me.SelectStackFiles5.Count, "#,##0") & ")"


    End Sub

    '選択スタック1変更
    Private Sub mnuEDIT_SELECTSTACK_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEDIT_SELECTSTACK_1.Click
        ' Each menu item passes its stack number and True to SelectStackChange; the five handlers
        ' differ only in that number.
        SelectStackChange(1, True)
    End Sub

    '選択スタック2変更
    Private Sub mnuEDIT_SELECTSTACK_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEDIT_SELECTSTACK_2.Click
        SelectStackChange(2, True)
    End Sub

    '選択スタック3変更
    Private Sub mnuEDIT_SELECTSTACK_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEDIT_SELECTSTACK_3.Click
        SelectStackChange(3, True)
    End Sub

    '選択スタック4変更
    Private Sub mnuEDIT_SELECTSTACK_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEDIT_SELECTSTACK_4.Click
        SelectStackChange(4, True)
    End Sub

    '選択スタック5変更
    Private Sub mnuEDIT_SELECTSTACK_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEDIT_SELECTSTACK_5.Click
        SelectStackChange(5, True)
    End Sub

    '選択スタック名称変更
    Private Sub mnuEDIT_SELECTSTACK_RENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEDIT_SELECTSTACK_RENAME.Click
        ' Renaming is left entirely to SelectStackRename; this handler passes no stack number.
        SelectStackRename()
    End Sub

    '選択スタック1変更(ボタン)
    Private Sub cmdSELECTSTACK_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_1.Click
        ' The toolbar buttons make the same SelectStackChange call as the menu items, so both
        ' routes behave identically.
        SelectStackChange(1, True)
    End Sub

    '選択スタック2変更(ボタン)
    Private Sub cmdSELECTSTACK_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_2.Click
        SelectStackChange(2, True)
    End Sub

    '選択スタック3変更(ボタン)
    Private Sub cmdSELECTSTACK_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_3.Click
        SelectStackChange(3, True)
    End Sub

    '選択スタック4変更(ボタン)
    Private Sub cmdSELECTSTACK_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_4.Click
        SelectStackChange(4, True)
    End Sub

    '選択スタック5変更(ボタン)
    Private Sub cmdSELECTSTACK_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_5.Click
        SelectStackChange(5, True)
    End Sub

    'リセット1
    Private Sub cmdSELECTSTACK_RESET_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_RESET_1.Click
        ' Each reset button passes only its stack number to SelectStackReset.
        SelectStackReset(1)
    End Sub

    'リセット2
    Private Sub cmdSELECTSTACK_RESET_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_RESET_2.Click
        SelectStackReset(2)
    End Sub

    'リセット3
    Private Sub cmdSELECTSTACK_RESET_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_RESET_3.Click
        SelectStackReset(3)
    End Sub

    'リセット4
    Private Sub cmdSELECTSTACK_RESET_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_RESET_4.Click
        SelectStackReset(4)
    End Sub

    'リセット5
    Private Sub cmdSELECTSTACK_RESET_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECTSTACK_RESET_5.Click
        SelectStackReset(5)
    End Sub

#End Region

#Region "パブリックメソッド"

#Region "表示デザイン設定切り替え"


    ''' <summary>
    ''' Menu check, config key "Disp Object Name" ("true"/"false") and ProjectDisplayObjectName are
    ''' kept in step. The property is set before SetViewBoard runs for the current DisplayType, so
    ''' the rebuilt board and the panel repaint happen after the new value is in place.
    ''' </summary>
    Private Sub mnuDISP_DESIGN_DISP_OBJECTNAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDISP_DESIGN_DISP_OBJECTNAME.Click
        If mnuDISP_DESIGN_DISP_OBJECTNAME.Checked = False Then
            mnuDISP_DESIGN_DISP_OBJECTNAME.Checked = True
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Object Name", "true")
            Me.ProjectDisplayObjectName = True
        Else
            mnuDISP_DESIGN_DISP_OBJECTNAME.Checked = False
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Object Name", "false")
            Me.ProjectDisplayObjectName = False
        End If

        '再度サムネイル状態表示
        SetViewBoard(Me.DisplayType)

        'ビューパネル再描写
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Same toggle pattern as the object-name option, stored under "Disp Image FileName" and
    ''' mirrored into ProjectDisplayImageFileName before the view board is rebuilt.
    ''' </summary>
    Private Sub mnuDISP_DESIGN_DISP_IMAGE_FILENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Click
        If mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Checked = False Then
            mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Checked = True
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image FileName", "true")
            Me.ProjectDisplayImageFileName = True
        Else
            mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Checked = False
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image FileName", "false")
            Me.ProjectDisplayImageFileName = False
        End If

        '再度サムネイル状態表示
        SetViewBoard(Me.DisplayType)

        'ビューパネル再描写
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Same toggle pattern, stored under "Disp Image Size" and mirrored into
    ''' ProjectDisplayImageSize.
    ''' </summary>
    Private Sub mnuDISP_DESIGN_DISP_IMAGE_SIZE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDISP_DESIGN_DISP_IMAGE_SIZE.Click
        If mnuDISP_DESIGN_DISP_IMAGE_SIZE.Checked = False Then
            mnuDISP_DESIGN_DISP_IMAGE_SIZE.Checked = True
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image Size", "true")
            Me.ProjectDisplayImageSize = True
        Else
            mnuDISP_DESIGN_DISP_IMAGE_SIZE.Checked = False
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image Size", "false")
            Me.ProjectDisplayImageSize = False
        End If

        '再度サムネイル状態表示
        SetViewBoard(Me.DisplayType)

        'ビューパネル再描写
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Same toggle pattern, stored under "Disp Image TagInfo" and mirrored into
    ''' ProjectDisplayImageTagInfo.
    ''' </summary>
    Private Sub mnuDISP_DESIGN_DISP_IMAGE_TAGINFO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Click
        If mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Checked = False Then
            mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Checked = True
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image TagInfo", "true")
            Me.ProjectDisplayImageTagInfo = True
        Else
            mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Checked = False
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image TagInfo", "false")
            Me.ProjectDisplayImageTagInfo = False
        End If

        '再度サムネイル状態表示
        SetViewBoard(Me.DisplayType)

        'ビューパネル再描写
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Same toggle pattern, stored under "Disp Image Priority" and mirrored into
    ''' ProjectDisplayImagePriority.
    ''' </summary>
    Private Sub mnuDISP_DESIGN_DISP_IMAGE_PRIORITY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Click
        If mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Checked = False Then
            mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Checked = True
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image Priority", "true")
            Me.ProjectDisplayImagePriority = True
        Else
            mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Checked = False
            WriteConfig(Me.CurrentProjectPath, _
                        "Disp Image Priority", "false")
            Me.ProjectDisplayImagePriority = False
        End If

        '再度サムネイル状態表示
        SetViewBoard(Me.DisplayType)

        'ビューパネル再描写
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Unlike the display toggles above, this option is saved as "1"/"0" rather than
    ''' "true"/"false", and the view board is not rebuilt afterwards; only MiniSlideViewUse changes.
    ''' </summary>
    Private Sub mnuDISP_DESIGN_DISP_MINISLIDEVIEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Click
        If mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Checked = False Then
            mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Checked = True
            WriteConfig(Me.CurrentProjectPath, _
                        "PCL MiniSlideView Option", "1")
            Me.MiniSlideViewUse = True
        Else
            mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Checked = False
            WriteConfig(Me.CurrentProjectPath, _
                        "PCL MiniSlideView Option", "0")
            Me.MiniSlideViewUse = False
        End If
    End Sub

#End Region

#Region "TAGキーマップ切り替え"

    ''' <summary>
    ''' Stores "true"/"false" under "Use TagKeymap" and sets UseTagKeymap; nothing is redrawn.
    ''' </summary>
    Private Sub mnuEDIT_USE_TAGKEYMAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEDIT_USE_TAGKEYMAP.Click
        If mnuEDIT_USE_TAGKEYMAP.Checked = False Then
            mnuEDIT_USE_TAGKEYMAP.Checked = True
            WriteConfig(Me.CurrentProjectPath, _
                        "Use TagKeymap", "true")
            Me.UseTagKeymap = True
        Else
            mnuEDIT_USE_TAGKEYMAP.Checked = False
            WriteConfig(Me.CurrentProjectPath, _
                        "Use TagKeymap", "false")
            Me.UseTagKeymap = False
        End If

    End Sub
#End Region

#Region "TAGキーマップ管理"

    ''' <summary>
    ''' Only delegates to OpenTagKeymapManager.
    ''' </summary>
    Private Sub mnuTOOL_TAGKEYMAP_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_TAGKEYMAP_MANAGER.Click
        OpenTagKeymapManager()
    End Sub

#End Region

#Region "タグクリッカー管理"

    ''' <summary>
    ''' Only delegates to OpenTagClickerManager.
    ''' </summary>
    Private Sub mnuTOOL_TAGCLICKER_MANAGER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_TAGCLICKER_MANAGER.Click
        OpenTagClickerManager()
    End Sub
#End Region

#Region "不正サムネイルフォルダ削除"

    ''' <summary>
    ''' Treats every subfolder of CurrentProjectThumbFolder whose name matches no album
    ''' DirectoryName as invalid. It deletes the files in each such folder and then the folder
    ''' itself. The work runs in three listing phases plus a deletion phase, each reported on the
    ''' splash form.
    ''' </summary>
    Private Sub mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE.Click

        Try
            Dim idx As Integer

            Dim listGood As New List(Of String)
            Dim maxGood As Integer
            Dim prgGood As Integer

            Dim listError As New List(Of String)

            ' Returns before asking when there are no albums; otherwise every thumbnail folder
            ' would count as unmatched and be removed.
            If AlbumList.Count = 0 Then
                MsgBox("アルバムが存在しません")
                Exit Sub
            End If

            ' DefaultButton2 makes Cancel the default, so pressing Enter aborts the cleanup.
            If MsgBox("不正なサムネイルフォルダの存在を確認し、削除処理を行います", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub


            '処理中フラグオン()
            Me.Enabled = False
            ' The form stays disabled and Processing stays set until the end of the Try or the
            ' Catch; both paths restore them.
            Me.Processing = True

            '選択アイテム操作
            Me.SelectedItemCount = 0
            ' The current selection is discarded because folders may be removed from under it.
            Me.SelectedItem = New Hashtable

            'SplashForm
            frmSplash = New csCore.SplashForm
            ' The maximum of 1 is only a starting value; each phase below resets prgValue and
            ' prgMaximum to its own count.
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = 1
            frmSplash.Text = "不正サムネイルフォルダの削除"
            frmSplash.Show(Me)


            prgGood = 0
            maxGood = AlbumList.Count
            'アルバムリスト取得
            frmSplash.prgValue = prgGood
            frmSplash.prgMaximum = maxGood
            For idx = 0 To AlbumList.Count - 1
                prgGood += 1
                'スプラッシュスクリーンのプログレスインクリメント
                Application.DoEvents()
                frmSplash.PerformStep()
                frmSplash.Msg = "ライブラリ情報退避中・・・( " & prgGood & " / " & maxGood & " )( 1 / 3 )"
                frmSplash.Refresh()

                ' Album folder names are collected first, and later compared as exact strings with
                ' List.Contains, so the comparison is case-sensitive.
                listGood.Add(AlbumList(idx).DirectoryName)
            Next

            'サムネイルの列挙
            prgGood = 0
            ' The progress maximum is the number of subfolders; only immediate subfolders are
            ' listed, not nested ones.
            maxGood = Directory.GetDirectories(CurrentProjectThumbFolder).Count
            'アルバムリスト取得
            frmSplash.prgValue = prgGood
            frmSplash.prgMaximum = maxGood
            For Each tbFld As String In Directory.GetDirectories(CurrentProjectThumbFolder)
                prgGood += 1
                'スプラッシュスクリーンのプログレスインクリメント
                Application.DoEvents()
                frmSplash.PerformStep()
                frmSplash.Msg = "サムネイル情報退避中・・・( " & prgGood & " / " & maxGood & " )( 2 / 3 )"
                frmSplash.Refresh()

                ' Only the last path segment is kept so it can be compared directly with album
                ' DirectoryName values.
                listError.Add(Path.GetFileName(tbFld))
            Next

            prgGood = 0
            maxGood = listGood.Count
            'アルバムリスト取得
            frmSplash.prgValue = prgGood
            frmSplash.prgMaximum = maxGood
            ' Subtracts the album names from the folder names; folders {a, b, c} with albums {a,
            ' c} leave listError = {b}. Album names without a folder are simply ignored.
            For idx = 0 To listGood.Count - 1
                prgGood += 1
                'スプラッシュスクリーンのプログレスインクリメント
                Application.DoEvents()
                frmSplash.PerformStep()
                frmSplash.Msg = "退避データチェック中・・・( " & prgGood & " / " & maxGood & " )( 3 / 3 )"
                frmSplash.Refresh()

                ' One Remove is enough, because a directory listing cannot hold the same folder
                ' name twice.
                If listError.Contains(listGood(idx)) Then
                    listError.Remove(listGood(idx))
                End If
            Next

            'errorディレクトリ確認
            If listError.Count <> 0 Then
                ' The message is only informative: it offers no cancel button, and deletion starts
                ' once it is closed.
                MsgBox(listError.Count & "個のフォルダの不正サムネイル情報を削除します")

                prgGood = 0
                maxGood = listError.Count
                'アルバムリスト取得
                frmSplash.prgValue = prgGood
                frmSplash.prgMaximum = maxGood

                For idx = 0 To listError.Count - 1
                    prgGood += 1
                    'スプラッシュスクリーンのプログレスインクリメント
                    Application.DoEvents()
                    frmSplash.PerformStep()
                    frmSplash.Msg = "不正サムネイルフォルダ削除中・・・( " & prgGood & " / " & maxGood & " )"
                    frmSplash.Refresh()

                    ' Files are deleted one by one first, because Directory.Delete without the
                    ' recursive flag fails on a non-empty folder. A subfolder inside a thumbnail
                    ' folder would still make it throw and jump to the Catch.
                    For Each fi As String In Directory.GetFiles(CurrentProjectThumbFolder & "/" & listError(idx))
                        'スプラッシュスクリーンのプログレスインクリメント
                        Application.DoEvents()
                        frmSplash.PerformStep()
                        frmSplash.Msg = "不正サムネイルフォルダ削除中・・・( " & prgGood & " / " & maxGood & " )"
                        frmSplash.Refresh()

                        File.Delete(fi)
                    Next
                    ' The path is built with "/" and the bare folder name taken earlier from the
                    ' listing.
                    Directory.Delete(CurrentProjectThumbFolder & "/" & listError(idx))
                Next
            Else
                ' Reached when every thumbnail folder matched an album; the splash is still closed
                ' below.
                MsgBox("不正サムネイル情報は見つかりませんでした")
            End If

            'SplashForm
            frmSplash.Visible = False
            ' The main form is activated before the splash closes, so focus returns to it rather
            ' than to another window.
            Me.Activate()
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing

            '処理中フラグオフ
            Me.Processing = False
            Me.Enabled = True
        Catch ex As Exception
            ' The splash may not exist yet if the failure came before it was created, hence the
            ' check. Any exception stops the remaining deletions, and folders already removed stay
            ' removed.
            If frmSplash IsNot Nothing Then
                frmSplash.Visible = False
                Me.Activate()
                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing
            End If
            Me.Processing = False
            Me.Enabled = True
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region "特定タグを持つファイルを選択"


    ''''特定タグを持つファイルを選択
    Private Sub SpecifiedTagSelect()
        ' Selects every loaded thumbnail that carries a tag chosen in TagSelectForm, then shows
        ' combined file info for the selection.
        Dim i As Integer
        Dim prg As Integer
        Dim max As Integer

        '選択確認
        If Me.FileSelectOption = "1" Then
            '選択反転
            SelectedItemReset(True, True)
            ' With FileSelectOption "1" the command only calls SelectedItemReset(True, True) and
            ' never opens the tag dialog.
            Exit Sub
        End If


        '選択クリア
        '選択内容更新
        SelectedItemReset(True, True)

        '選択アイテム操作
        Me.SelectedItemCount = 0
        ' The selection is cleared here, before the display-type check, so the album, tag and
        ' keyword views also end up with nothing selected.
        Me.SelectedItem = New Hashtable

        ' The album, tag and keyword list views hold no file thumbnails to scan, so they only
        ' clear the info panel; every other DisplayType continues.
        Select Case Me.DisplayType
            Case xbFindType.Album
                'ディスプレイ情報クリア
                ClearDispFileInfo()
                Exit Sub

            Case xbFindType.Tag
                'ディスプレイ情報クリア
                ClearDispFileInfo()
                Exit Sub

            Case xbFindType.Keyword
                'ディスプレイ情報クリア
                ClearDispFileInfo()
                Exit Sub
        End Select

        'サムネイルロード中なら処理抜け
        If IsNothing(dsCurrentBmp) Then Exit Sub

        'フォーム表示
        Dim frmTSF As New csCore.Forms.TagSelectForm

        ' The dialog is filled from the form's TagList.
        frmTSF.TagList = Me.TagList

        If frmTSF.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' OK with no tag chosen is treated like cancel.
        If Len(frmTSF.TagID) = 0 Then
            Exit Sub
        End If

        ' Matching below compares TagName, not TagID. StrComp defaults to binary comparison, so
        ' names that differ only in case do not match.
        Dim stTag As String = frmTSF.TagID
        Dim stName As String = frmTSF.TagName

        '選択反転
        '選択の反転
        For i = 0 To lsvMAIN.Items.Count - 1
            ' Every list view row is set Selected; the actual result is kept in
            ' dsCurrentBmp(i).Checked and SelectedItem, not in the list view.
            lsvMAIN.Items.Item(i).Selected = True
        Next i

        '処理中フラグオン()
        Me.Enabled = False
        Me.Processing = True

        '選択アイテム操作
        Me.SelectedItemCount = 0
        ' Cleared again because the row selection above may have repopulated the selection.
        Me.SelectedItem = New Hashtable

        'spl_screen表示
        frmSplash = New csCore.SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = 1
        frmSplash.Text = "ファイル選択中・・・"
        frmSplash.Show(Me)

        prg = 0
        ' max counts every entry, but prg only advances for entries with a file name. With 10
        ' entries, 2 of them blank, the bar stops at 8 / 10.
        max = dsCurrentBmp.Count
        'アルバムリスト取得
        frmSplash.prgValue = prg
        frmSplash.prgMaximum = max

        For i = 0 To dsCurrentBmp.Count - 1
            If Len(dsCurrentBmp(i).FileName) = 0 Then Continue For
            prg += 1
            'スプラッシュスクリーンのプログレスインクリメント
            Application.DoEvents()
            frmSplash.PerformStep()
            frmSplash.Msg = "ファイル選択中・・・( " & prg & " / " & max & " )"
            frmSplash.Refresh()
            With dsCurrentBmp(i)
                ' Exit For stops at the first matching tag, so a file carrying the tag twice is
                ' added once. The key i is unique within the fresh SelectedItem, so Add cannot
                ' fail on a duplicate key.
                If .FileInfo.Tag.Count > 0 Then
                    For Each sTag As TagInfo In .FileInfo.Tag
                        If StrComp(sTag.TagName, stName) = 0 Then
                            dsCurrentBmp(i).Checked = True
                            SelectedItemCount += 1
                            SelectedItem.Add(i, dsCurrentBmp(i).FileInfo)
                            Exit For
                        End If
                    Next sTag
                End If
            End With
        Next

        'SplashForm
        frmSplash.Visible = False
        Me.Activate()
        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing

        '処理中フラグオフ
        Me.Processing = False
        Me.Enabled = True

        ' The info panel switches to multi-file mode: the tag, keyword and hidden editors are
        ' enabled, while exec and back are disabled because they act on a single file.
        cobDISPFILETAG.Enabled = True
        lstDISPFILETAG.Enabled = True
        cobDISPFILEKEYWORD.Enabled = True
        chkDISPFILEHIDDEN.Enabled = True

        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False
        lblDISPALBUMNAME.Text = "(複数の値)"
        ' The file-name label shows how many files matched, e.g. "(3個のファイル)".
        lblDISPFILENAME.Text = "(" & SelectedItemCount & "個のファイル)"
        lblDISPFILEEXT.Text = "(複数の値)"
        lblDISPFILESIZE.Text = "(複数の値)"
        lblDISPFILEHASH.Text = "(複数の値)"
        lblDISPFILEWIDTH.Text = "(複数の値)"
        lblDISPFILEHEIGHT.Text = "(複数の値)"
        lblDISPFILECRTYMD.Text = "(複数の値)"
        lblDISPFILEUPDYMD.Text = "(複数の値)"
        lblDISPFILELOADYMD.Text = "(複数の値)"

        cobDISPFILETAG.Text = ""
        lstDISPFILETAG.Items.Clear()
        cobDISPFILEKEYWORD.Text = ""
        ' Indeterminate is used because the selected files may differ in their hidden flag.
        chkDISPFILEHIDDEN.CheckState = CheckState.Indeterminate

        ' Tags and keywords for the selection are filled in by MultiTagGet and MultiKeyWordGet
        ' after the fields are blanked.
        MultiTagGet()
        MultiKeyWordGet()

        If SelectedItemCount > 0 Then
            ' With exactly one match its own info replaces the "(複数の値)" placeholders. With zero,
            ' ClearDispFileInfo runs; with two or more, the placeholders stay.
            If SelectedItemCount = 1 Then
                '1個のみなら1個の値を表示()
                For i = 0 To dsCurrentBmp.Count - 1
                    If dsCurrentBmp(i).Checked Then
                        LoadDispFileInfo(dsCurrentBmp(i).FileInfo)
                    End If
                Next i
            End If

        Else
            'ディスプレイ情報クリア
            ClearDispFileInfo()
        End If

        ' Repaints the board so the newly checked thumbnails are shown.
        pnlVIEWBOARD.Refresh()
    End Sub

#End Region

#Region "重複ファイルを選択"

    ''''リストに表示されているファイルで重複しているファイルを選択
    Private Sub DuplicateFileSelect()
        ' Selects every loaded thumbnail whose FileInfo.Hash repeats an earlier one, leaving the
        ' first copy of each group unselected.
        Dim i As Integer
        Dim prg As Integer
        Dim max As Integer

        ' ht records each hash the first time it appears; the stored value 1 is never read, only
        ' the key's presence.
        Dim ht As New Hashtable

        '選択確認
        If Me.FileSelectOption = "1" Then
            '選択反転
            SelectedItemReset(True, True)
            ' As in the tag command, FileSelectOption "1" only resets the selection and stops.
            Exit Sub
        End If

        '選択アイテム操作
        Me.SelectedItemCount = 0
        Me.SelectedItem = New Hashtable

        ' Here the display-type check comes before SelectedItemReset, so album, tag and keyword
        ' views exit without that reset.
        Select Case Me.DisplayType
            Case xbFindType.Album
                'ディスプレイ情報クリア
                ClearDispFileInfo()
                Exit Sub

            Case xbFindType.Tag
                'ディスプレイ情報クリア
                ClearDispFileInfo()
                Exit Sub

            Case xbFindType.Keyword
                'ディスプレイ情報クリア
                ClearDispFileInfo()
                Exit Sub
        End Select

        'サムネイルロード中なら処理抜け
        If IsNothing(dsCurrentBmp) Then Exit Sub

        '選択クリア
        '選択内容更新
        SelectedItemReset(True, True)

        '選択アイテム操作
        Me.SelectedItemCount = 0
        Me.SelectedItem = New Hashtable

        '選択反転
        '選択の反転
        For i = 0 To lsvMAIN.Items.Count - 1
            ' Every list view row is marked Selected before the scan; the duplicates themselves
            ' are tracked through Checked and SelectedItem.
            lsvMAIN.Items.Item(i).Selected = True
        Next i

        '処理中フラグオン()
        Me.Enabled = False
        Me.Processing = True

        'spl_screen表示
        frmSplash = New csCore.SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = 1
        frmSplash.Text = "ファイル選択中・・・"
        frmSplash.Show(Me)

        prg = 0
        ' Blank-name entries count toward max but not prg, so the bar can stop short of the total.
        max = dsCurrentBmp.Count
        'アルバムリスト取得
        frmSplash.prgValue = prg
        frmSplash.prgMaximum = max

        For i = 0 To dsCurrentBmp.Count - 1
            ' Entries without a file name are skipped before the hash check, so they never enter
            ' ht and are never selected.
            If Len(dsCurrentBmp(i).FileName) = 0 Then Continue For
            prg += 1
            'スプラッシュスクリーンのプログレスインクリメント
            Application.DoEvents()
            frmSplash.PerformStep()
            frmSplash.Msg = "ファイル選択中・・・( " & prg & " / " & max & " )"
            frmSplash.Refresh()
            With dsCurrentBmp(i)
                ' For hashes A, B, A, C, A at indices 0–4, indices 2 and 4 are selected and index
                ' 0 stays unselected. Hash equality alone decides a duplicate; names and sizes are
                ' not compared.
                If ht.Contains(.FileInfo.Hash) = True Then
                    dsCurrentBmp(i).Checked = True
                    SelectedItemCount += 1
                    SelectedItem.Add(i, dsCurrentBmp(i).FileInfo)
                Else
                    ht.Add(.FileInfo.Hash, 1)
                End If
            End With
        Next

        'SplashForm
        frmSplash.Visible = False
        Me.Activate()
        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing

        '処理中フラグオフ
        Me.Processing = False
        Me.Enabled = True

        ' The panel is set up exactly as in the tag command, with the match count shown in the
        ' file-name label.
        cobDISPFILETAG.Enabled = True
        lstDISPFILETAG.Enabled = True
        cobDISPFILEKEYWORD.Enabled = True
        chkDISPFILEHIDDEN.Enabled = True

        cmdDISPFILEEXEC.Enabled = False
        cmdDISPFILEBACK.Enabled = False
        lblDISPALBUMNAME.Text = "(複数の値)"
        lblDISPFILENAME.Text = "(" & SelectedItemCount & "個のファイル)"
        lblDISPFILEEXT.Text = "(複数の値)"
        lblDISPFILESIZE.Text = "(複数の値)"
        lblDISPFILEHASH.Text = "(複数の値)"
        lblDISPFILEWIDTH.Text = "(複数の値)"
        lblDISPFILEHEIGHT.Text = "(複数の値)"
        lblDISPFILECRTYMD.Text = "(複数の値)"
        lblDISPFILEUPDYMD.Text = "(複数の値)"
        lblDISPFILELOADYMD.Text = "(複数の値)"

        cobDISPFILETAG.Text = ""
        lstDISPFILETAG.Items.Clear()
        cobDISPFILEKEYWORD.Text = ""
        ' Indeterminate because the duplicates may differ in their hidden flag.
        chkDISPFILEHIDDEN.CheckState = CheckState.Indeterminate

        MultiTagGet()
        MultiKeyWordGet()

        If SelectedItemCount > 0 Then
            ' A single duplicate loads its own info; none clears the panel, and two or more keep
            ' the "(複数の値)" placeholders.
            If SelectedItemCount = 1 Then
                '1個のみなら1個の値を表示()
                For i = 0 To dsCurrentBmp.Count - 1
                    If dsCurrentBmp(i).Checked Then
                        LoadDispFileInfo(dsCurrentBmp(i).FileInfo)
                    End If
                Next i
            End If

        Else
            'ディスプレイ情報クリア
            ClearDispFileInfo()
        End If

        '選択したので画面更新
        pnlVIEWBOARD.Refresh()
    End Sub
#End Region

#End Region

End Class
#End Region
