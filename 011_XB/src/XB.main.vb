' Holds the main form's event logic: painting the preview of the targeted picture, ten sort modes
' reachable from both the menu and the toolbar, clearing the picture view, and listing duplicate
' files across albums by hash. Every path works on the shared dsCurrentBmp list and the
' SelectedItem table. The Processing flag is raised during long work so that the preview paint
' does nothing meanwhile. The shared frmSplash field shows progress during those loops. Both the
' sort path and the duplicate listing hand their final array to DispFindFile and then call
' SaveState.
Imports System.IO




Imports csCore
Imports csCore.Forms
Imports csCore.Win32

Imports csEdit.Forms

Partial Public Class XB
  Inherits csXBForm

#Region "フォームイベント･･･"

  ''' <summary>
  ''' Draws the dsCurrentBmp item at TargetIndex, scaled by GetResize and centred in the panel. The
  ''' labels are blanked first, so they stay empty whenever there is no valid target.
  ''' </summary>
  Private Sub pnlOBJECT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlOBJECT.Paint
    If Processing Then Exit Sub

    e.Graphics.Clear(Me.BackColor)

    Dim pnlOBJECTSize As New Rectangle(0, 0, Me.pnlOBJECT.ClientSize.Width - 1, Me.pnlOBJECT.ClientSize.Height - 1)
    lblOBJECTVIEW_NAME.Text = ""
    lblOBJECTVIEW_COUNT.Text = ""

    If IsNothing(dsCurrentBmp) Then Exit Sub

    ' A TargetIndex of -1 means no target; an index past the end is treated the same way.
    If TargetIndex = -1 OrElse dsCurrentBmp.Count - 1 < TargetIndex Then Exit Sub

    With dsCurrentBmp.Item(TargetIndex)
      If Not IsNothing(.SourceBmp) Then
        Dim PaintSize As Size = GetResize(Me.pnlOBJECT.Size, .SourceBmp.Size, True)
        ' The image is first scaled into a temporary bitmap using PictureInterpolationMode, and
        ' only that copy is drawn onto the panel.
        Using newBmp As New Bitmap(PaintSize.Width, PaintSize.Height)
          Using grp As Graphics = Graphics.FromImage(newBmp)
            grp.InterpolationMode = Me.PictureInterpolationMode
            grp.DrawImage(.SourceBmp, 0, 0, PaintSize.Width, PaintSize.Height)
          End Using
          e.Graphics.DrawImage(newBmp, GetPaintRectangleForCenter(pnlOBJECTSize, PaintSize))
        End Using

        ' The label text depends on DisplayType. Tag and keyword modes look up the name held in
        ' FileInfo.AlbumName and leave both labels blank when the lookup returns -1. File modes
        ' show only the file name, with no count.
        Select Case Me.DisplayType
          Case xbFindType.Album
            lblOBJECTVIEW_NAME.Text = .FileInfo.AlbumName
            lblOBJECTVIEW_COUNT.Text = Format(AlbumList.Item(ProjectEdit.GetAlbumIndex(AlbumList, .FileInfo.AlbumId)).Count, "#,##0")
          Case xbFindType.Tag
            Dim tagIndex As Integer = GetTagInfoIndex(.FileInfo.AlbumName, TagList)
            If tagIndex = -1 Then Exit Select
            lblOBJECTVIEW_NAME.Text = .FileInfo.AlbumName
            lblOBJECTVIEW_COUNT.Text = Format(TagList(tagIndex).Count, "#,##0")
          Case xbFindType.KeyWord
            Dim keywordIndex As Integer = GetKeywordInfoIndex(.FileInfo.AlbumName, KeywordList)
            If keywordIndex = -1 Then Exit Select
            lblOBJECTVIEW_NAME.Text = .FileInfo.AlbumName
            lblOBJECTVIEW_COUNT.Text = Format(KeywordList(keywordIndex).Count, "#,##0")
          Case xbFindType.AlbumFile, xbFindType.TagFile, xbFindType.KeywordFile
            lblOBJECTVIEW_NAME.Text = .FileInfo.FileName
          Case Else
        End Select

      End If
    End With

  End Sub
  Private Sub grpLIBRARY_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grpLIBRARY.MouseMove
    Me.SplitPanelDispose()
  End Sub
  Private Sub grpOBJECT_VIEW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grpOBJECT_VIEW.MouseMove
    Me.SplitPanelDispose()
  End Sub

  Private Sub ShowMessage(ByVal Title As String, ByVal Message As String, Optional ByVal Err As Boolean = False)

    Exit Sub

  End Sub

#End Region
#Region "メニュー処理･･･"
#Region "ツール"

  Private Sub mnuSHARE_TWITTER_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSHARE_TWITTER.Click
    With New quasaTro.TwitterMainForm
      .ShowDialog()
    End With

  End Sub

  Private Sub mnuSHARE_PICASA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSHARE_PICASA.Click
    With New quasaTro.PicasaMainForm
      .ShowDialog()
    End With

  End Sub

  Private Sub tsmiPICTURE_CONVERT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPICTURE_CONVERT.Click

  End Sub

#End Region

#End Region

#Region "ピクチャーソート･･･"

  ''' <summary>
  ''' Clears all ten menu and ten toolbar check marks, so that SetSortCheck leaves exactly one
  ''' matching pair checked.
  ''' </summary>
  Private Sub ResetSortCheck()
    mnuDISP_SORT_1.Checked = False
    mnuDISP_SORT_2.Checked = False
    mnuDISP_SORT_3.Checked = False
    mnuDISP_SORT_4.Checked = False
    mnuDISP_SORT_5.Checked = False
    mnuDISP_SORT_6.Checked = False
    mnuDISP_SORT_7.Checked = False
    mnuDISP_SORT_8.Checked = False
    mnuDISP_SORT_9.Checked = False
    mnuDISP_SORT_10.Checked = False
    tsbSORT_1.Checked = False
    tsbSORT_2.Checked = False
    tsbSORT_3.Checked = False
    tsbSORT_4.Checked = False
    tsbSORT_5.Checked = False
    tsbSORT_6.Checked = False
    tsbSORT_7.Checked = False
    tsbSORT_8.Checked = False
    tsbSORT_9.Checked = False
    tsbSORT_10.Checked = False
  End Sub
  ''' <summary>
  ''' Finds both items by name suffix, so no must be 1–10 to match an existing pair.
  ''' </summary>
  Private Sub SetSortCheck(ByVal no As Integer)
    CType(FindControl(Me, "mnuDISP_SORT_" & no), ToolStripMenuItem).Checked = True
    CType(FindControl(Me, "tsbSORT_" & no), ToolStripMenuItem).Checked = True
  End Sub
  ''' <summary>
  ''' Pressing the face of the split button runs sort 1, the same as its first entry.
  ''' </summary>
  Private Sub tsbSORT_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT.ButtonClick
    ExecSort(1)
  End Sub
  Private Sub tsbSORT_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_1.Click
    ExecSort(1)
  End Sub
  Private Sub tsbSORT_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_2.Click
    ExecSort(2)
  End Sub
  Private Sub tsbSORT_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_3.Click
    ExecSort(3)
  End Sub
  Private Sub tsbSORT_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_4.Click
    ExecSort(4)
  End Sub
  Private Sub tsbSORT_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_5.Click
    ExecSort(5)
  End Sub
  Private Sub tsbSORT_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_6.Click
    ExecSort(6)
  End Sub
  Private Sub tsbSORT_7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_7.Click
    ExecSort(7)
  End Sub
  Private Sub tsbSORT_8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_8.Click
    ExecSort(8)
  End Sub
  Private Sub tsbSORT_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_9.Click
    ExecSort(9)
  End Sub
  Private Sub tsbSORT_10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSORT_10.Click
    ExecSort(10)
  End Sub

  ''' <summary>
  ''' The menu items use the same numbering as the toolbar entries, and both routes end in ExecSort.
  ''' </summary>
  Private Sub mnuDISP_SORT_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_1.Click
    ExecSort(1)
  End Sub
  Private Sub mnuDISP_SORT_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_2.Click
    ExecSort(2)
  End Sub
  Private Sub mnuDISP_SORT_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_3.Click
    ExecSort(3)
  End Sub
  Private Sub mnuDISP_SORT_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_4.Click
    ExecSort(4)
  End Sub
  Private Sub mnuDISP_SORT_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_5.Click
    ExecSort(5)
  End Sub
  Private Sub mnuDISP_SORT_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_6.Click
    ExecSort(6)
  End Sub
  Private Sub mnuDISP_SORT_7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_7.Click
    ExecSort(7)
  End Sub
  Private Sub mnuDISP_SORT_8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_8.Click
    ExecSort(8)
  End Sub
  Private Sub mnuDISP_SORT_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_9.Click
    ExecSort(9)
  End Sub
  Private Sub mnuDISP_SORT_10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDISP_SORT_10.Click
    ExecSort(10)
  End Sub

  ''' <summary>
  ''' Sorts what is currently displayed and shows it again. It does nothing on an empty display.
  ''' Sort 10 needs usersort.xaf in the project settings folder, and that is checked before any
  ''' check mark or form state changes. The Finally block re-enables the form and closes any splash
  ''' window that is still open, even when an exception occurs.
  ''' </summary>
  Private Sub ExecSort(ByVal SortNo As Integer)

    If dsCurrentBmp.Count = 0 Then Exit Sub

    If SortNo = 10 Then
      If File.Exists(Me.CurrentProjectSettingFolder & "/usersort.xaf") = False Then
        MsgBox("並び替えのユーザー定義情報が存在しない為、実行出来ません" & vbCrLf & "処理を中断します")
        Exit Sub
      End If
    End If

    Call ResetSortCheck()
    Call SetSortCheck(SortNo)

    Me.Cursor = Cursors.WaitCursor
    Me.Enabled = False
    Processing = True
    Try

      Dim fls As New List(Of csFileInfo)

      ' Every mode except 3 just copies the file info in the current display order.
      If SortNo <> 3 Then
        For Each v In dsCurrentBmp
          fls.Add(v.FileInfo)
        Next
      Else
        ' Mode 3 has three steps: collect the entries, order them by hash, then write each entry's
        ' group size into nOption.
        Dim no As Integer
        frmSplash = New SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = 1
        frmSplash.Text = "ハッシュ情報を整理中・・・"
        frmSplash.Show(Me)

        no = 0
        Dim Max As Integer = dsCurrentBmp.Count
        frmSplash.prgValue = no
        frmSplash.prgMaximum = Max
        For Each v In dsCurrentBmp
          no += 1
          Application.DoEvents()
          frmSplash.PerformStep()
          frmSplash.Msg = "ハッシュ情報を整理中・・・( " & no & " / " & Max & " )" & "(step 1 / 3 )"
          frmSplash.Refresh()

          fls.Add(v.FileInfo)
        Next

        frmSplash.Msg = "ハッシュ情報を並び替え中・・・" & "(step 2 / 3 )"
        frmSplash.Refresh()
        Dim files() As csFileInfo
        If fls.Count <> 0 Then
          files = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetHashSortInfo(True))
        End If

        'ハッシュ値でグルーピング開始
        Dim tmpHash As String = ""
        Dim intTop As Integer = -1
        Dim intCount As Integer = 0
        no = 0
        Max = dsCurrentBmp.Count
        frmSplash.prgValue = no
        frmSplash.prgMaximum = Max
        ' Runs of equal Hash are measured in sorted order. For hashes A,A,B,C,C,C: reaching B sets
        ' entries 0–1 to 2, reaching the first C sets entry 2 to 1, and the block after the loop
        ' sets entries 3–5 to 3.
        For n As Integer = 0 To files.Length - 1
          no += 1
          Application.DoEvents()
          frmSplash.PerformStep()
          frmSplash.Msg = "ハッシュ情報を整理中・・・( " & no & " / " & Max & " )" & "(step 3 / 3 )"
          frmSplash.Refresh()

          If tmpHash <> files(n).Hash Then
            If intTop <> -1 Then
              For m As Integer = intTop To n - 1
                files(m).nOption = intCount
              Next
            End If
            tmpHash = files(n).Hash
            intTop = n
            intCount = 1
          Else
            intCount += 1
          End If
        Next
        ' The last run never meets a hash change, so it is written here. intTop is still -1 only
        ' when files is empty.
        If intTop <> -1 Then
          For n As Integer = intTop To files.Length - 1
            files(n).nOption = intCount
          Next
        End If

        fls = New List(Of csFileInfo)
        fls.AddRange(files)

        ' The splash window is hidden and the main form is activated before the splash is closed;
        ' the field is then cleared so the Finally block skips it.
        frmSplash.Visible = False
        Me.Activate()
        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing
      End If

      Dim ufi As csCore.UserOptionInfo
      ' Each mode passes the negation of the descending menu check to its sort-info builder. Mode
      ' 3 sorts again, this time with GetHashSortInfo2, over the entries that now carry nOption.
      If fls.Count <> 0 Then
        Dim ResultSortInfo() As csFileInfo

        Select Case SortNo
          Case 1
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetDefaultSortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 2
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetHashSortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 3
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetHashSortInfo2(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 4
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetTagSortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 5
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetWidthSortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 6
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetHeightSortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 7
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetPictureSizeToFileSizeSortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 8
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetPictureSizeToSystemKeySortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 9
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetPictureSystemKeyToSizeSortInfo(Not Me.mnuDISP_SORT_DESC.Checked))
          Case 10
            ResultSortInfo = Sortmodules.SortFileInfo(fls.ToArray, Sortmodules.GetUserSortInfo(Me.CurrentProjectSettingFolder, "usersort.xaf", Not Me.mnuDISP_SORT_DESC.Checked))
          Case Else
        End Select

        ' DispFindFile renders the result and returns the item count stored in DisplayItemCount.
        Me.DisplayItemCount = DispFindFile(Me.DisplayType, ResultSortInfo, ufi, False)
        SaveState(Me.DisplayType, Nothing)
      End If

    Finally
      If Not IsNothing(frmSplash) Then
        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing
      End If
      Processing = False
      Me.Enabled = True
      Me.Cursor = Cursors.Default
    End Try
  End Sub

#End Region

#Region "クリア処理"

  ''' <summary>
  ''' LoadComplete handlers are detached before the list is cleared, so removed bitmaps no longer
  ''' call Bitmap_LoadComplete. The hit-rectangle table, selection, scrollbar and list view are all
  ''' reset to empty.
  ''' </summary>
  Private Sub ClearDisp()
    If Not IsNothing(dsCurrentBmp) Then
      If dsCurrentBmp.Count <> 0 Then
        For n As Integer = 0 To dsCurrentBmp.Count - 1
          RemoveHandler dsCurrentBmp.Item(n).LoadComplete, AddressOf Bitmap_LoadComplete
        Next
      End If
      dsCurrentBmp.Clear()
    End If
    If Not IsNothing(dsFilterSourceBmp) Then
      dsFilterSourceBmp.Clear()
    End If

    hasBmpRect = New Hashtable
    SelectedItem = New Hashtable
    SelectedItemCount = 0

    vsbFLP.Value = 0
    vsbFLP.Maximum = 0
    vsbFLP.Visible = False

    With lsvMAIN
      .Items.Clear()
      .Groups.Clear()
      .Columns.Clear()
    End With
  End Sub

#End Region

#Region "重複DUPLE"

  'ハッシュ値の重複ファイル一覧表示
  Private Sub DispAllHashFiles(ByVal AlbumIDs() As String)
    Dim fi As New List(Of csFileInfo)

    Dim targetFile As csFileInfo
    Dim ufi As New UserOptionInfo

    ' While albums are gathered, the tabs are disabled and the exec button shows its stop state.
    Me.TabControl1.Enabled = False
    Me.cmdEXEC.Text = "中断"
    Me.cmdEXEC.Enabled = True
    Me.cmdEXEC.ImageKey = "oparate-stop"

    Const targetDispFindType As xbFindType = xbFindType.FindFile

    ' DisplayType is set to None while the view is cleared, and only then set to FindFile.
    Me.DisplayType = xbFindType.None
    Me.ClearDispFileInfo()
    Me.ClearDisp()
    Me.DisplayType = targetDispFindType

    frmSplash = New SplashForm
    frmSplash.prgValue = 0
    frmSplash.prgMaximum = 1
    frmSplash.Text = "ハッシュ情報を整理中・・・"
    frmSplash.Show(Me)

    Dim no, Max As Integer
    'ハッシュで重複しているファイルの一覧を全出力
    frmSplash.prgValue = 0
    frmSplash.prgMaximum = AlbumList.Count

    'ALBUMリスト取得
    no = 0
    Max = AlbumList.Count
    For n As Integer = 0 To AlbumList.Count - 1
      no += 1
      Application.DoEvents()
      frmSplash.PerformStep()
      frmSplash.Msg = "ハッシュ情報を整理中・・・( " & no & " / " & Max & " )"
      frmSplash.Refresh()

      ' A one-element criteria array asks for files whose albumid equals the album's
      ' DirectoryName.
      Dim dsCriteria(0) As dsMACriteria
      dsCriteria(0).TypeName = "albumid"
      dsCriteria(0).Value = AlbumList(n).DirectoryName
      dsCriteria(0).Mark = "="

      Dim tfi() As csFileInfo
      ' The returned tfi entries are appended only when FindFile returns True.
      If FindFile(targetDispFindType, dsCriteria, ufi, True, tfi, False) = True Then
        fi.AddRange(tfi)
      End If
    Next


    frmSplash.Visible = False
    Me.Activate()
    frmSplash.Close()
    frmSplash.Dispose()
    frmSplash = Nothing

    Me.TabControl1.Enabled = True
    Me.cmdEXEC.Text = "更新"
    Me.cmdEXEC.Enabled = True
    Me.cmdEXEC.ImageKey = "oparate-start"

    SetFormText("【ハッシュ検索クエリ】")

    PictureToolEnabledControl(False)

    SaveState(targetDispFindType, Nothing)

    SetStatus("")

    ' Processing and Suspend are cleared after the collection phase, then Processing is raised
    ' again for the hash-counting phase.
    Processing = False
    Suspend = False

    Dim tb As New Hashtable

    Me.Enabled = False
    Processing = True

    Try
      frmSplash = New SplashForm
      frmSplash.prgValue = 0
      frmSplash.prgMaximum = 1
      frmSplash.Text = "ハッシュ情報を整理中・・・"
      frmSplash.Show(Me)

      frmSplash.prgValue = 0
      frmSplash.prgMaximum = fi.Count

      no = 0
      Max = fi.Count
      ' Sets each entry's nOption to the number of collected entries sharing its hash. The count
      ' for each distinct hash is computed once with the LINQ query and cached in tb. For hashes
      ' X,Y,X the first X stores 2, Y stores 1, and the second X reads 2 from the table.
      For n As Integer = 0 To fi.Count - 1
        targetFile = fi(n)

        no += 1
        Application.DoEvents()
        frmSplash.PerformStep()
        frmSplash.Msg = "ハッシュ情報を整理中・・・( " & no & " / " & Max & " )"
        frmSplash.Refresh()

        If tb.Contains(targetFile.Hash) Then
          targetFile.nOption = CType(tb.Item(targetFile.Hash), Integer)
        Else
          Dim ar = From p As csFileInfo In fi Where p.Hash = targetFile.Hash Select p
          Call tb.Add(targetFile.Hash, ar.Count)
          targetFile.nOption = ar.Count
        End If
        ' The entry is written back so the change is kept even if csFileInfo is a value type.
        fi(n) = targetFile
      Next
    Catch ex As Exception
      MsgBox(ex.Message)
      Exit Sub
    Finally
      frmSplash.Visible = False
      Me.Activate()
      frmSplash.Close()
      frmSplash.Dispose()
      frmSplash = Nothing

      Processing = False
      Me.Enabled = True
      tb = Nothing
    End Try

    ' Every collected file is shown, including those whose hash occurs once (nOption 1), ordered
    ' by GetHeightSortInfo(True).
    If fi.Count <> 0 Then
      Dim files() As csFileInfo

      files = Sortmodules.SortFileInfo(fi.ToArray, Sortmodules.GetHeightSortInfo(True))

      Me.DisplayItemCount = DispFindFile(Me.DisplayType, files, ufi, False)

      Call SaveState(Me.DisplayType, Nothing)
    End If
  End Sub

#End Region

#Region "ファイル選択ストック"

  ''' <summary>
  ''' The special-select menu items only forward to their selection routines.
  ''' </summary>
  Private Sub mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT.Click
    SpecifiedFileNameSelect()
  End Sub
  Private Sub mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT.Click
    DuplicateFileSelect()
  End Sub
  Private Sub mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT.Click
    SpecifiedTagSelect()
  End Sub


#End Region

#Region "ユーティリティ"
  ''' <summary>
  ''' Clears the status through SetStatus and also blanks the status label directly.
  ''' </summary>
  Private Sub DispTargetInfo()
    Call SetStatus("")
    tslSTATUS.Text = ""
  End Sub

#End Region

End Class
