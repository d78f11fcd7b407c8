' Menu handlers on the main form for queues and for picture priority, hiding and export. The queue
' handlers take the queue ID as the AlbumID of the dsCurrentBmp entry whose index sits in
' ctmQUEUE.Tag. They share one order of steps: clear SelectedItem and every check mark, select
' only that queue's entry, call DeleteSelectedItemDim(False), then SaveState, ScrollValueSet and a
' repaint of pnlVIEWBOARD. Long jobs set the wait cursor and Processing and may disable the form,
' then undo all three at the end. The priority and removal handlers edit the XML catalogs on disk
' and the in-memory FileInfo and QueueInfo values so that the two stay in step.
Imports System.Xml
Imports csCore

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "ローカル変数定義"
#End Region

#Region "クラス変数宣言"

    ' 現在のプロジェクトパス

    ' 現在のプロジェクトディレクトリ

    ' 表示項目数格納変数

    ' 選択された項目を格納する配列

    ' 現在表示されている画像の配列

    ' キュー一覧

    ' Processing is built from its fuller copy in XB.Properties.vb.
    'Public Property Processing As Boolean

#End Region

#Region "キュー制御"

    ''' <summary>
    ''' キューを隠す
    ''' </summary>
    Private Sub tsmQUEUE_HIDE_LIBRARY_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmQUEUE_HIDE_LIBRARY.Click

        ' キューがない場合、処理終了
        If _
     QueueList.Count = 0 Then
            ' With no queues there is nothing to hide.
            Return
        End If

        ' 表示ビットマップがない場合処理終了
        If _
    dsCurrentBmp.Count = 0 Then
            ' This also guards the dsCurrentBmp lookup by the menu's Tag index just below.
            Return
        End If

        ' キューID取得
        Dim QueueID As String = dsCurrentBmp(CInt(Me.ctmQUEUE.Tag)).FileInfo.AlbumID

        Cursor = Cursors.WaitCursor
        Processing = True

        Dim i As Integer

        ' キュー表示設定変更
        For i = 0 To QueueList.Count - 1
            ' Only the first entry with this ID is changed. The element is copied into a local,
            ' changed and stored back at index i, so the change reaches the list even if QueueInfo
            ' is a value type.
            If QueueList(i).QueueID = QueueID Then
                Dim currentQueue As QueueInfo = QueueList(i)
                currentQueue.LibraryVisible = False
                QueueList(i) = currentQueue
                Exit For
            End If
        Next

        ' The selection is emptied and rebuilt to hold only the queue's own entry, because
        ' DeleteSelectedItemDim below works on the current selection.
        SelectedItem.Clear()
        SelectedItemCount = 0

        For i = 0 To dsCurrentBmp.Count - 1
            dsCurrentBmp(i).Checked = False
        Next

        ' The list view only mirrors the check state in the detail and tile modes.
        If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
            For i = 0 To lsvMAIN.Items.Count - 1
                lsvMAIN.Items(i).Checked = False
                lsvMAIN.Items(i).Selected = False
            Next
        End If

        For i = 0 To dsCurrentBmp.Count - 1
            If dsCurrentBmp(i).FileInfo.AlbumID = QueueID Then
                SelectedItem.Add(i, dsCurrentBmp(i).FileInfo)
                ' The count is set to 1 rather than incremented, because the loop exits at the
                ' first match.
                SelectedItemCount = 1
                dsCurrentBmp(i).Checked = True

                If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                    Dim j As Integer
                    For j = 0 To lsvMAIN.Items.Count - 1
                        ' DimIndex ties a list view row to its dsCurrentBmp index, since row order
                        ' need not follow the array order.
                        If DirectCast(lsvMAIN.Items(j), csCore.Forms.csListViewItem).DimIndex = i Then
                            lsvMAIN.Items(j).Checked = True
                            lsvMAIN.Items(j).Selected = True
                            Exit For
                        End If
                    Next
                End If

                Exit For
            End If
        Next

        Call DeleteSelectedItemDim(False)
        SaveState(xbFindType.Queue, Nothing)
        ScrollValueSet()

        pnlVIEWBOARD.Refresh()

        Cursor = Cursors.Default
        Processing = False

    End Sub

    ''' <summary>
    ''' カタログの再構築
    ''' </summary>
    Private Sub tsmQUEUE_CATALOG_REBUILD_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmQUEUE_CATALOG_REBUILD.Click


        ' Unlike the hide handler, this one does not check that QueueList or dsCurrentBmp are
        ' empty before indexing.
        Dim QueueID As String = dsCurrentBmp(CInt(Me.ctmQUEUE.Tag)).FileInfo.AlbumID
        Dim QueueName As String = CoreModules.GetQueueName(QueueID, QueueList)


        Try
            ' A queue's file is <index folder>/queue/<QueueID>.xif. The rebuild only runs when
            ' that file exists.
            Dim strFilePath As String = CurrentProjectIndexFolder & "/queue/" & QueueID & ".xif"
            If System.IO.File.Exists(strFilePath) Then
                ' DefaultButton2 makes Cancel the default, so pressing Enter does not confirm.
                Dim MsgBoxResult As MsgBoxResult = MsgBox("選択されたキュー【" & QueueName & "】のカタログを再構築します。" & vbCrLf & "宜しいですか？", _
                                                          MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel)
                If MsgBoxResult = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

                Call RebuildQueueFile(QueueID)
            Else
                MsgBox("キューファイルが見つかりません")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' キュー情報の消去
    ''' </summary>
    Private Sub tsmQUEUE_DELETE_QUEUE_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmQUEUE_DELETE_QUEUE.Click

        ' The deletion takes the queue from its file ID, its QueueList entry and its on-screen
        ' entry.
        Dim QueueID As String = dsCurrentBmp(CInt(Me.ctmQUEUE.Tag)).FileInfo.AlbumID
        Dim QueueName As String = CoreModules.GetQueueName(QueueID, QueueList)

        Try
            Dim strFilePath As String = CurrentProjectIndexFolder & "/queue/" & QueueID & ".xif"
            If System.IO.File.Exists(strFilePath) Then
                Dim MsgBoxResult As MsgBoxResult = MsgBox("選択されたキュー【" & QueueName & "】を削除します。" & vbCrLf & "宜しいですか？", _
                                                          MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel)
                If MsgBoxResult = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

                Cursor = Cursors.WaitCursor
                Processing = True

                ' As in the hide handler, the selection is rebuilt to hold only the queue's entry
                ' before DeleteSelectedItemDim removes it from the display.
                SelectedItem.Clear()
                SelectedItemCount = 0

                For i As Integer = 0 To dsCurrentBmp.Count - 1
                    dsCurrentBmp(i).Checked = False
                Next

                If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                    For i As Integer = 0 To lsvMAIN.Items.Count - 1
                        lsvMAIN.Items(i).Checked = False
                        lsvMAIN.Items(i).Selected = False
                    Next
                End If

                For i As Integer = 0 To dsCurrentBmp.Count - 1
                    If dsCurrentBmp(i).FileInfo.AlbumID = QueueID Then
                        SelectedItem.Add(i, dsCurrentBmp(i).FileInfo)
                        SelectedItemCount = 1
                        dsCurrentBmp(i).Checked = True

                        If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                            For j As Integer = 0 To lsvMAIN.Items.Count - 1
                                If DirectCast(lsvMAIN.Items(j), csCore.Forms.csListViewItem).DimIndex = i Then
                                    lsvMAIN.Items(j).Checked = True
                                    lsvMAIN.Items(j).Selected = True
                                    Exit For
                                End If
                            Next
                        End If

                        Exit For
                    End If
                Next

                Call DeleteSelectedItemDim(False)

                ' キュー情報から当該情報を削除
                For i As Integer = 0 To QueueList.Count - 1
                    If QueueList(i).QueueID = QueueID Then
                        Dim QueueInfo As QueueInfo = QueueList(i)
                        QueueList.Remove(QueueInfo)
                        Exit For
                    End If
                Next

                ' キューファイルの削除
                Kill(strFilePath)

                ' キュー情報ファイルの書き込み
                ProjectEdit.WriteQueueInfo(CurrentProjectDataFolder, QueueList)

                SaveState(xbFindType.Queue, Nothing)
                ScrollValueSet()

                pnlVIEWBOARD.Refresh()

                Cursor = Cursors.Default
                ' If an exception is caught, the cursor and Processing are not reset, because
                ' these lines are skipped.
                Processing = False

            Else
                MsgBox("キューファイルが見つかりません")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tsmQUEUE_OPTION_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmQUEUE_OPTION.Click

        ' The dialog is given the form's own list objects. Any change it makes to them in place is
        ' what WriteQueueInfo saves after OK.
        Dim QueueID As String = dsCurrentBmp(CInt(Me.ctmQUEUE.Tag)).FileInfo.AlbumID

        Dim frmQueueOption As QueueOptionForm
        frmQueueOption = New QueueOptionForm
        frmQueueOption.LibraryPath = Me.CurrentProjectLibraryFolder
        frmQueueOption.QueueGroupList = Me.QueueGroupList
        frmQueueOption.QueueList = Me.QueueList
        frmQueueOption.QueueID = QueueID

        ' On Cancel nothing is saved and nothing on screen changes.
        If frmQueueOption.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Return
        End If


        Cursor = Cursors.WaitCursor
        Processing = True

        SaveState(xbFindType.Queue, Nothing)

        ' キュー情報ファイルの書き込み
        ProjectEdit.WriteQueueInfo(CurrentProjectDataFolder, QueueList)

        pnlVIEWBOARD.Refresh()

        Cursor = Cursors.Default
        Processing = False


    End Sub

    ''' <summary>
    ''' 選択項目をキューより削除
    ''' </summary>
    Private Sub tsmPICTURE_QUEUE_DEL_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmPICTURE_QUEUE_DEL.Click

        If Me.SelectedItemCount = 0 Then
            MsgBox("削除する画像を選択してください")
            Exit Sub
        End If

        ' Removal only works while a queue's contents are shown. The saved QueueFile state holds
        ' the queue ID as its first criterion, built the way GetQueueFileInfo builds it.
        Dim sta As DispState = GetState(xbFindType.QueueFile)
        If IsNothing(sta) Then
            Exit Sub
        End If

        Dim QueueID As String = sta.cr(0).Value
        Dim QueueName As String = CoreModules.GetQueueName(QueueID, QueueList)
        Dim strFilePath As String = CurrentProjectIndexFolder & "/queue/" & QueueID & ".xif"

        If System.IO.File.Exists(strFilePath) Then
            Dim MsgBoxResult As MsgBoxResult
            MsgBoxResult = MsgBox("選択されているファイル(" & Me.SelectedItemCount & "個)をキュー【" & QueueName & "】から削除します。よろしいですか？", _
                                  MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel)
            If MsgBoxResult = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            ' MylogCls is a copy of the queue's entry. It is changed once per removed file and
            ' stored back at index i on every pass.
            Dim i As Integer = CoreModules.GetQueueInfoIndexByID(QueueID, QueueList)
            Dim MylogCls As QueueInfo = QueueList.Item(i)

            Cursor = Cursors.WaitCursor
            ' The form is disabled because Application.DoEvents in the loop would otherwise let
            ' the user start other actions in the middle of the job.
            Enabled = False
            Processing = True
            Dim Doc As XmlDocument
            Dim strDelAlbumID As String = ""
            Dim strDelFileName As String = ""
            Dim cnt As Integer = 0
            Dim total As Integer = SelectedItemCount

            Try
                Doc = New XmlDocument
                Doc.Load(strFilePath)

                frmSplash = New SplashForm
                frmSplash.prgValue = 0
                frmSplash.prgMaximum = Me.SelectedItemCount

                frmSplash.Text = "キューからファイルを削除中・・・"
                frmSplash.Msg = "キューからファイルを削除中・・・"
                frmSplash.Show(Me)

                ' The SelectedItem keys are dsCurrentBmp indexes, as added by the selection code
                ' above.
                For Each KEY As Object In SelectedItem.Keys
                    Application.DoEvents()

                    cnt += 1
                    frmSplash.PerformStep()
                    frmSplash.Msg = "キューからファイルを削除中( " & cnt & " / " & total & " )"
                    frmSplash.Refresh()
                    frmSplash.Activate()

                    ' Both bitmaps are closed before the entry is removed from the display.
                    ImageModules.ImageClose(dsCurrentBmp(CInt(KEY)).SourceBmp)
                    ImageModules.ImageClose(dsCurrentBmp(CInt(KEY)).ThumbBmp)

                    strDelAlbumID = dsCurrentBmp(CInt(KEY)).FileInfo.AlbumID
                    strDelFileName = dsCurrentBmp(CInt(KEY)).FileInfo.FileName

                    ' A file element matches on both AlbumID and FileName. Only the first match is
                    ' removed, and Exit For stops the enumeration of the node list once the tree
                    ' has changed.
                    For Each xmlFileNode As XmlNode In Doc.Item("root").GetElementsByTagName("file")
                        If xmlFileNode.Attributes.GetNamedItem("AlbumID").Value = strDelAlbumID AndAlso _
                            xmlFileNode.Attributes.GetNamedItem("FileName").Value = strDelFileName Then

                            Doc.Item("root").RemoveChild(xmlFileNode)

                            ' The key picture is stored as <library>/<AlbumID>/<FileName>.
                            ' Removing that picture clears it.
                            If MylogCls.KeyPicture = CurrentProjectLibraryFolder & "/" & strDelAlbumID & "/" & strDelFileName Then
                                MylogCls.KeyPicture = ""
                            End If

                            ' Count only drops when a matching element was found. For example, a
                            ' queue of 5 with two matching pictures ends at 3.
                            MylogCls.Count -= 1
                            Exit For
                        End If
                    Next

                    ' The file is saved after each picture, so work already done stays on disk if
                    ' a later picture fails.
                    Doc.Save(strFilePath)

                    ' An empty queue keeps no key picture.
                    If MylogCls.Count = 0 Then
                        MylogCls.KeyPicture = ""
                    End If
                    QueueList(i) = MylogCls
                Next

            Catch ex As Exception
                MsgBox("キューファイルのファイル削除に失敗しました" + vbCrLf + ex.Message)
            Finally
                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing
            End Try

            Enabled = True
            Processing = False

            Call DeleteSelectedItemDim(False)
            ScrollValueSet()
            SelectFilterRefresh2()

            pnlVIEWBOARD.Refresh()
            Cursor = Cursors.Default

            ' When the last picture of the shown queue is gone, both queue states are dropped. A
            ' left click on trvLIBRARY's third top-level node is then simulated to show another
            ' view.
            If Me.DisplayType = xbFindType.QueueFile AndAlso Me.DisplayItemCount = 0 Then

                DeleteState(xbFindType.QueueFile)
                DeleteState(xbFindType.Queue)
                DisplayType = xbFindType.None

                Call trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes.Item(2), MouseButtons.Left, 1, 0, 0))

            End If

            Activate()
        Else
            MsgBox("キューファイルが見つかりません")
        End If
    End Sub

    Private Sub tsmPICTURE_PRIORITY_UP_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmPICTURE_PRIORITY_UP.Click

        ' A step of +1 on each selected picture's priority.
        Call PrioritySet(1)
    End Sub

    Private Sub tsmPICTURE_PRIORITY_DOWN_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmPICTURE_PRIORITY_DOWN.Click

        ' A step of -1 on each selected picture's priority.
        Call PrioritySet(-1)
    End Sub

    Private Sub tsmPICTURE_PRIORITY_SPECIFIED_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmPICTURE_PRIORITY_SPECIFIED.Click

        ' Cancel returns an empty string, which fails IsNumeric and shows the error.
        Dim ans As String = InputBox("優先度を入力してください", "優先度任意指定")
        If IsNumeric(ans) = False Then
            MsgBox("入力に誤りがあります")
            Exit Sub
        End If
        Try
            ' isIncrement False makes the number the new priority. CInt rounds Val's result, so
            ' "2.7" sets 3. A number beyond Integer range throws and is shown by the Catch.
            Call PrioritySet(CInt(Val(ans)), False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tsmPICTURE_PRIORITY_RESET_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmPICTURE_PRIORITY_RESET.Click


        ' -9999999 is the reset marker. PrioritySet and PrioritySetCatalog treat it as "set to 0",
        ' but only when isIncrement is True.
        Call PrioritySet(-9999999)

    End Sub

    ''' <summary>
    ''' Applies IncParam to each selected picture, both in its album's catalog.xif and in its
    ''' in-memory FileInfo. In step mode IncParam is added, and in specified mode it replaces the
    ''' value. For example, a priority of 3 with +1 becomes 4, reset makes it 0, and a specified 7
    ''' makes it 7.
    ''' </summary>
    Private Sub PrioritySet(ByVal IncParam As Integer, Optional ByVal isIncrement As Boolean = True)
        Dim strQueID As String
        Dim strFilePath As String
        Dim Doc As XmlDocument

        If Me.SelectedItemCount = 0 Then
            MsgBox("優先度を設定する画像を選択してください")
            Exit Sub
        End If

        ' Queue views are refused. Priorities live in the album catalogs, and the target catalog
        ' is found from each picture's AlbumID.
        If Me.DisplayType = xbFindType.QueueFile Then
            MsgBox("キューファイルからの優先度設定は実行出来ません")
            Exit Sub
        End If

        '*** ユーザー確認
        If IncParam = -9999999 Then
            Dim MsgBoxResult As MsgBoxResult
            MsgBoxResult = MsgBox("選択されているファイル(" & Me.SelectedItemCount & "個)の優先度をリセットします。よろしいですか？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel)
            If MsgBoxResult = MsgBoxResult.Cancel Then Exit Sub
        Else
            Dim MsgBoxResult As MsgBoxResult
            MsgBoxResult = MsgBox("選択されているファイル(" & Me.SelectedItemCount & "個)の優先度を上げます。よろしいですか？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel)
            If MsgBoxResult = MsgBoxResult.Cancel Then Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Me.Enabled = False
        Me.Processing = True

        strQueID = ""
        Dim total As Integer
        Dim cnt As Integer = 0
        total = SelectedItemCount

        Try
            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = SelectedItemCount

            frmSplash.Text = "優先度設定中・・・"
            frmSplash.Msg = "優先度設定中・・・"
            frmSplash.Show(Me)

            ' In album view every shown picture is taken to share the first entry's album. Its
            ' catalog is loaded once, edited in memory by the first overload and saved once after
            ' the loop.
            If Me.DisplayType = xbFindType.AlbumFile Then
                strQueID = Me.dsCurrentBmp(0).FileInfo.AlbumID

                strFilePath = Me.CurrentProjectLibraryFolder & "/" & strQueID & "/catalog.xif"
                Doc = New XmlDocument
                Doc.Load(strFilePath)
            End If

            For Each KEY As Object In Me.SelectedItem.Keys
                Application.DoEvents()
                cnt += 1
                frmSplash.PerformStep()

                frmSplash.Msg = "優先度を設定中( " & cnt & " / " & total & " )"
                frmSplash.Refresh()
                frmSplash.Activate()

                strQueID = dsCurrentBmp(CInt(KEY)).FileInfo.AlbumID
                If Me.DisplayType = xbFindType.AlbumFile Then
                    Call PrioritySetCatalog(Doc, Me.CurrentProjectLibraryFolder, strQueID, Me.dsCurrentBmp(CInt(KEY)).FileName, IncParam, isIncrement)
                Else
                    ' In other views each picture's own album catalog is loaded, edited and saved
                    ' by the second overload, once per picture.
                    Call PrioritySetCatalog(Me.CurrentProjectLibraryFolder, strQueID, Me.dsCurrentBmp(CInt(KEY)).FileName, IncParam, isIncrement)
                End If

                ' A specified value is the new priority, and the reset sentinel sets it to 0,
                ' matching the file.
                If isIncrement = False Then
                    Me.dsCurrentBmp(CInt(KEY)).FileInfo.Priority = IncParam
                ElseIf IncParam = -9999999 Then
                    Me.dsCurrentBmp(CInt(KEY)).FileInfo.Priority = 0
                Else
                    Me.dsCurrentBmp(CInt(KEY)).FileInfo.Priority += IncParam
                End If
            Next

            ' The single album catalog is only written after every selected picture has been
            ' applied. An exception before this point leaves it unsaved.
            If Me.DisplayType = xbFindType.AlbumFile Then
                Doc.Save(strFilePath)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
        End Try

        Me.Enabled = True
        Me.Processing = False
        Me.Activate()

        Call SelectFilterRefresh2()

        pnlVIEWBOARD.Refresh()
        Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Edits the caller's document in memory and does not save it. Every file element whose Name
    ''' attribute equals FileName is updated, not only the first.
    ''' </summary>
    Private Sub PrioritySetCatalog(ByRef Doc As XmlDocument, ByVal LibraryPath As String, ByVal AlbumID As String, ByVal FileName As String, _
                                        ByVal IncParam As Integer, ByVal isIncrement As Boolean)
        LibraryPath = LibraryPath & "/" & AlbumID

        Dim node As System.Xml.XmlNode

        For Each node In Doc.Item("root")
            If node.Name = "file" Then
                If StrComp(node.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
                    If isIncrement Then
                        If IncParam = -9999999 Then
                            node.Attributes.GetNamedItem("Priority").Value = 0
                        Else
                            ' Val reads the leading number of the attribute, so a missing or
                            ' non-numeric value counts as 0. For example, "abc" with +1 becomes 1.
                            node.Attributes.GetNamedItem("Priority").Value = Val(node.Attributes.GetNamedItem("Priority").Value) + IncParam
                        End If
                    Else
                        node.Attributes.GetNamedItem("Priority").Value = IncParam
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads &lt;library&gt;/&lt;AlbumID&gt;/catalog.xif, applies the same rules as the overload
    ''' above and saves the file at once, so each call is one complete read and write.
    ''' </summary>
    Private Sub PrioritySetCatalog(ByVal LibraryPath As String, ByVal AlbumID As String, ByVal FileName As String, _
                                        ByVal IncParam As Integer, ByVal isIncrement As Boolean)
        LibraryPath = LibraryPath & "/" & AlbumID

        Dim strFullPath As String = LibraryPath & "/catalog.xif"
        Dim Doc As XmlDocument
        Doc = New XmlDocument

        Doc.Load(strFullPath)

        Dim node As System.Xml.XmlNode

        For Each node In Doc.Item("root")
            If node.Name = "file" Then
                If StrComp(node.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
                    If isIncrement Then
                        If IncParam = -9999999 Then
                            node.Attributes.GetNamedItem("Priority").Value = 0
                        Else
                            node.Attributes.GetNamedItem("Priority").Value = Val(node.Attributes.GetNamedItem("Priority").Value) + IncParam
                        End If
                    Else
                        node.Attributes.GetNamedItem("Priority").Value = IncParam
                    End If
                End If
            End If
        Next

        Doc.Save(strFullPath)
    End Sub


    ''' <summary>
    ''' キューのエクスポート
    ''' </summary>
    Private Sub tsmQUEUE_EXPORT_PROJECT_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmQUEUE_EXPORT_PROJECT.Click

        Dim frmData As QueueExportForm
        ' The queue ID again comes from the right-clicked entry whose index is held in the menu's
        ' Tag.
        Dim QueueID As String = dsCurrentBmp(CInt(Me.ctmQUEUE.Tag)).FileInfo.AlbumID
        Dim QueueName As String = CoreModules.GetQueueName(QueueID, QueueList)

        Try
            frmData = New QueueExportForm
            frmData.CurrentProjectPath = Me.CurrentProjectPath
            frmData.DisplayType = Me.DisplayType
            frmData.ExportObjectName = QueueName

            If frmData.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The files are looked up through the queue search, and the dialog's choices
                ' decide whether album and tag information carry over to the target project.
                Call ExportQueueToProject(GetQueueFileInfo(QueueID), QueueName, frmData.AiteProjectPath, frmData.ExportAlbumInherit, frmData.ExportTagInherit)
                MsgBox("キュー【" & QueueName & "】をエクスポートしました")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' キューのエクスポート(フォルダ)
    ''' </summary>
    Private Sub tsmQUEUE_EXPORT_FOLDER_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmQUEUE_EXPORT_FOLDER.Click

        ' The queue's pictures go to the export dialog as the shown pictures do.
        Dim frmExport As New ExportForm
        ' Each file's info is wrapped in a new BitmapInfo that carries only FileInfo.
        frmExport.ContainerBmp = Array.ConvertAll(GetQueueFileInfo(dsCurrentBmp(CInt(Me.ctmQUEUE.Tag)).FileInfo.AlbumID), Function(fi) New BitmapInfo With {.FileInfo = fi})
        frmExport.ShowDialog()
    End Sub

    ''' <summary>
    ''' キューの画像(空のキューは空の配列)
    ''' </summary>
    Private Function GetQueueFileInfo(ByVal QueueID As String) As csFileInfo()
        ' One criterion, queue = QueueID, is used for the QueueFile search.
        Dim cr(0) As dsMACriteria
        cr(0).TypeName = "queue"
        cr(0).Value = QueueID
        cr(0).Mark = "="
        ' A search that returns Nothing becomes an empty array, so callers can loop without a null
        ' check.
        Return If(GetSearchFileInfo(xbFindType.QueueFile, cr, True), New csFileInfo() {})
    End Function

    ''' <summary>
    ''' 別プロジェクトのライブラリへ画像を複製し、カタログ・サムネイル・集計(アルバム、タグ、拡張子、サイズ)と
    ''' タグインデックスを書き込む。アルバム情報を継承しない場合はキュー名のアルバム一つに、タグ情報を継承しない場合は
    ''' タグ無しで登録する。
    ''' </summary>
    Private Sub ExportQueueToProject(ByVal Files() As csFileInfo, ByVal QueueName As String, ByVal ProjectPath As String, ByVal AlbumInherit As Boolean, ByVal TagInherit As Boolean)
        ' ProjectPath is a file path, and the target project's folders sit beside it.
        Dim ProjectFolder As String = IO.Path.GetDirectoryName(ProjectPath)
        Dim DataFolder As String = ProjectFolder & "/data"
        Dim aAlbumList As List(Of AlbumInfo) = Nothing
        Dim aTagList As List(Of TagInfo) = Nothing
        Dim aExtList As List(Of ExtInfo) = Nothing
        Dim aSizeList As List(Of SizeInfo) = Nothing
        ProjectEdit.LoadAlbumInfo(DataFolder, aAlbumList)
        ProjectEdit.LoadTagInfo(DataFolder, aTagList)
        ProjectEdit.LoadExtInfo(DataFolder, aExtList)
        ProjectEdit.LoadSizeInfo(DataFolder, aSizeList)
        ' Inherited albums keep their IDs, so pictures of one album here share one album there.
        Dim QueueAlbumID As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")

        For Each fi As csFileInfo In Files
            Dim AlbumID As String = If(AlbumInherit, fi.AlbumId, QueueAlbumID)
            Dim AlbumFolder As String = ProjectFolder & "/library/" & AlbumID
            Dim AlbumIndex As Integer = ProjectEdit.GetAlbumIndex(aAlbumList, AlbumID)
            If AlbumIndex = -1 Then
                ' The counts so far are written first, so the list reloaded with the new album keeps
                ' them.
                ProjectEdit.WriteAlbumInfo(DataFolder, aAlbumList)
                ProjectEdit.AddAlbumInfo(DataFolder, If(AlbumInherit, fi.AlbumName, QueueName), AlbumID)
                ' The library and thumbnail folders of a new album are created together, and both
                ' copies below are written into them.
                IO.Directory.CreateDirectory(AlbumFolder)
                IO.Directory.CreateDirectory(ProjectFolder & "/thumb/" & AlbumID)
                ProjectEdit.LoadAlbumInfo(DataFolder, aAlbumList)
                AlbumIndex = ProjectEdit.GetAlbumIndex(aAlbumList, AlbumID)
            End If
            Dim wAlbum As AlbumInfo = aAlbumList(AlbumIndex)
            ' The count is copied out, incremented and stored back, and it only reaches disk
            ' through WriteAlbumInfo.
            wAlbum.Count += 1
            aAlbumList(AlbumIndex) = wAlbum

            ' A taken name gets a number before the extension, built from the source name:
            ' "a.jpg" lands as "a(2).jpg". The catalog, thumbnail and tag index take that name.
            Dim SrcName As String = fi.FileName
            Dim k As Integer = 2
            Do While IO.File.Exists(AlbumFolder & "/" & fi.FileName)
                ' k starts at 2 and grows until a free name is found, so a second clash gives
                ' "a(3).jpg".
                fi.FileName = Mid(SrcName, 1, InStrRev(SrcName, ".") - 1) & "(" & CStr(k) & ")" & Mid(SrcName, InStrRev(SrcName, "."))
                k = k + 1
            Loop
            ' The source is read under its original name, SrcName, from its own folder. The
            ' thumbnail comes from this project's thumb folder under the source album ID.
            FileCopy(fi.FolderPath & "/" & SrcName, AlbumFolder & "/" & fi.FileName)
            FileCopy(CurrentProjectThumbFolder & "/" & fi.AlbumId & "/" & SrcName, ProjectFolder & "/thumb/" & AlbumID & "/" & fi.FileName)
            ProjectEdit.ExtInfoInc(aExtList, fi.Ext)
            ProjectEdit.SizeInfoInc(aSizeList, fi.Width, fi.Height)

            ' Without tag inheritance, each picture gets the single tag {無し} in place of its own
            ' tags.
            If Not TagInherit Then fi.Tag = New List(Of TagInfo) From {New TagInfo With {.TagName = "{無し}"}}
            For Each wTag As TagInfo In fi.Tag
                ' A missing tag is added first, and the index is then looked up again so that it
                ' points into the updated list.
                If GetTagInfoIndex(wTag.TagName, aTagList) = -1 Then TagAdd(wTag.TagName, aTagList, ProjectFolder & "/index")
                Dim TagIndex As Integer = GetTagInfoIndex(wTag.TagName, aTagList)
                Dim wTagInfo As TagInfo = aTagList(TagIndex)
                wTagInfo.Count += 1
                aTagList(TagIndex) = wTagInfo
                ' {無し} has no index file, so nothing is written for it.
                CoreModules.TagIndexCatalogAdd(ProjectFolder & "/index", aTagList, wTag.TagName, AlbumID, fi.FileName)
            Next

            Dim CatalogPath As String = AlbumFolder & "/catalog.xif"
            ' Each picture reloads the album catalog, appends its entry and saves it, so pictures
            ' sharing an album build up one catalog.
            CreateNullCatalog(CatalogPath)
            Dim Catalog As New XmlDocument
            Catalog.Load(CatalogPath)
            ProjectEdit.WriteFileInfoForCsFileInfo(Catalog, fi)
            Catalog.Save(CatalogPath)
        Next

        ' The album, tag, extension and size totals are only written after every file has been
        ' copied.
        ProjectEdit.WriteAlbumInfo(DataFolder, aAlbumList)
        ProjectEdit.WriteTagInfo(DataFolder, aTagList)
        ProjectEdit.WriteExtInfo(DataFolder, aExtList)
        ProjectEdit.WriteSizeInfo(DataFolder, aSizeList)
    End Sub

#End Region

#Region "スクランブル"
    Private Sub mnuDISP_HIDE_FILE_DISP_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles mnuDISP_HIDE_FILE_DISP.Click

        ' Each click flips the check mark. The new state is saved as the "Hidden File Disp"
        ' setting of the current project.
        If mnuDISP_HIDE_FILE_DISP.Checked Then
            mnuDISP_HIDE_FILE_DISP.Checked = False
        Else
            mnuDISP_HIDE_FILE_DISP.Checked = True
        End If

        If mnuDISP_HIDE_FILE_DISP.Checked = True Then
            CatalogModules.WriteConfig(CurrentProjectPath, "Hidden File Disp", "True")
        Else
            CatalogModules.WriteConfig(CurrentProjectPath, "Hidden File Disp", "False")
        End If

    End Sub
#End Region

#Region "画像の非表示設定"
    Private Sub tsmPICTURE_HIDE_SETTING_HIDE_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmPICTURE_HIDE_SETTING_HIDE.Click

        ' Applies the hidden setting to the pictures through HiddenSet with True.
        Call HiddenSet(True)

    End Sub

    Private Sub tsmPICTURE_HIDE_SETTING_SHOW_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles tsmPICTURE_HIDE_SETTING_SHOW.Click

        ' Clears the hidden setting through HiddenSet with False.
        Call HiddenSet(False)

    End Sub
#End Region

End Class
