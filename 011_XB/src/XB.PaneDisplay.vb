Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports Microsoft.VisualBasic.FileIO.FileSystem

Imports csCore
Imports csCore.xbLog
Imports csCore.CoreModules
Imports System.Collections.Generic

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region " ■ メンバー変数 "

    '---------------------------------------------------------------------------
    '   表示系
    '---------------------------------------------------------------------------

    '---------------------------------------------------------------------------
    '   プロジェクト
    '---------------------------------------------------------------------------

    '---------------------------------------------------------------------------
    '   ライブラリ参照中項目
    '---------------------------------------------------------------------------

    ' アルバムイメージ用データコレクション

    '---------------------------------------------------------------------------
    '   ビューボード制御用
    '---------------------------------------------------------------------------

    '---------------------------------------------------------------------------
    '   コントロール
    '---------------------------------------------------------------------------
#End Region

#Region " ■ メニュー用プロシージャ "
#Region " □ 複数選択におけるファイル操作・編集 "

    ''' <summary>
    ''' Removes, from every selected image, each tag left unchecked in lstDISPFILETAG, and keeps the
    ''' tag master counts in TagList in step. For each selected index and each unchecked tag it
    ''' lowers that tag's master count and deletes the tag from the index catalog and from the
    ''' file's info. It then rereads the file's tags and raises the "{無し}" count when the file ends
    ''' up with no other tag. Example: three selected images and one unchecked tag "A" lower A's
    ''' count by three, once per index. XML edits are cached and saved in one pass at the end.
    ''' </summary>
    Private Sub MultiTagDel()
        ' ハッシュから指定のタグを削除する
        ' 新しく作り直したハッシュを保持するハッシュ
        ' 各インデックス用XmlDocument退避用
        ' 各ファイル用XmlDocument退避用
        Dim hasInfoNew As New Hashtable
        ' Both tables cache XmlDocument objects keyed by file path and are shared by every
        ' iteration. The keys are used as save paths after the loop, so each document is written
        ' once, after all tags of all selected items are handled.
        Dim hasXmlIconf As New Hashtable
        Dim hasXmlFconf As New Hashtable

        ' ハッシュの操作を行う
        For Each idx As Integer In Me.SelectedItem.Keys
            ' インデックスジャンプ
            If Me.lstDISPFILETAG.Items.Count = 0 Then Continue For
            ' lstDISPFILETAG is the same for every selected index, so the checked state of row th
            ' applies to all selected images alike. The empty check above therefore skips the
            ' whole loop when no tags are listed.
            For th As Integer = 0 To Me.lstDISPFILETAG.Items.Count - 1
                ' 全てのタグに対し、チェックの無い物が無いか全数探査
                If (Me.lstDISPFILETAG.GetItemChecked(th) = False) Then
                    ' タグリストの件数分ぶん回す
                    For i As Integer = 0 To Me.TagList.Count - 1
                        ' タグマスタをぶん回してタグ名と各種情報が一致する物を捜し、
                        Dim work As TagInfo = Me.TagList(i)
                        ' Matches by tag name only. The first hit is changed and the search stops,
                        ' so a later entry with the same name in TagList is left untouched.
                        If (work.TagName = Me.lstDISPFILETAG.Items(th)) Then
                            ' そのインデックスに保持されているタグの「タグ数」をデクリメント
                            Dim wrk As TagInfo = work
                            ' The copy is written back into TagList by index, so the new count
                            ' holds even if TagInfo is a structure whose copy would otherwise be
                            ' discarded.
                            wrk.Count = wrk.Count - 1
                            ' タグマスタ自体を書き換える
                            Me.TagList(i) = wrk
                            ' タグマスタ1件分抜け
                            Exit For
                        End If
                    Next

                    'レジストリ更新
                    Call TagIndexCatalogDel(Me.CurrentProjectIndexFolder,
                                                Me.TagList, Me.lstDISPFILETAG.Items(th), Me.SelectedItem(idx), hasXmlIconf)


                    ' Both calls receive the shared caches rather than saving directly. Nothing
                    ' reaches disk until the save loops that follow the outer loop.
                    Call WriteFileInfoTagDel(Me.dsCurrentBmp(idx).FolderPath,
                                                Me.dsCurrentBmp(idx).FileName,
                                                Me.lstDISPFILETAG.Items(th), hasXmlFconf)

                    '２．ファイル情報の該当するタグを真っ先に削除

                    ' ２－１．ファイル情報を読み込む
                    '       プロジェクトファイルの中身を見に行く
                    ' ２－２．読み込んだデータの中の、削除対象のタグをを捜す
                    '       「タグ名」で検索をかける

                    Dim wkFileInfo As List(Of TagInfo)
                    ' The file's current tags are reread from the source that matches its info
                    ' type: XBFile entries by folder and file name, WinFile entries by the link
                    ' folder plus the file's hash and state. The same file cache that the deletion
                    ' just wrote into is passed along.
                    Select Case Me.dsCurrentBmp(idx).FileInfo.InfoType
                        Case csFileInfoType.XBFile
                            wkFileInfo = Me.GetFileTag(Me.dsCurrentBmp(idx).FolderPath,
                                                       Me.dsCurrentBmp(idx).FileName,
                                                       hasXmlFconf)
                        Case csFileInfoType.WinFile
                            wkFileInfo = ProjectEdit.GetLinkHashFileTag(Me.CurrentProjectLinkFolder,
                                                                        Me.dsCurrentBmp(idx).FileInfo.Hash,
                                                                        Me.dsCurrentBmp(idx).FileInfo.State,
                                                                        hasXmlFconf)
                    End Select

                    ' 検索の結果見つかった場合、その設定を削除
                    Dim wrk1 As TagInfo
                    ' The "{無し}" count rises only when the reread gives Nothing or a list whose
                    ' first entry is "{無し}". Any other first tag jumps past the increment.
                    If IsNothing(wkFileInfo) = False Then
                        wrk1 = wkFileInfo(0)
                        If wrk1.TagName <> "{無し}" Then GoTo CANCEL_SET_TAG
                    End If

                    ' 無かった場合にのみ
                    ' タグマスタをぶん回して「*無し*」が存在する場合
                    For k As Integer = 0 To Me.TagList.Count - 1
                        ' Same name lookup as the decrement above, applied to the "{無し}" master
                        ' entry, and written back by index for the same reason.
                        If Me.TagList(k).TagName = "{無し}" Then
                            ' そのインデックスに保持されているタグの「タグ数」をインクリメント
                            Dim work As TagInfo = Me.TagList(k)
                            work.Count = work.Count + 1
                            ' タグマスタ自体を書き換える
                            Me.TagList(k) = work
                            ' タグマスタ1件分抜け
                            Exit For
                        End If
                    Next

' Reached from both paths. The reread list replaces the in-memory tags of dsCurrentBmp(idx), so
' later displays show the tags left after the deletion.
CANCEL_SET_TAG:
                    ' メインに持っているファイル情報を更新
                    dsCurrentBmp(idx).FileInfo.Tag = wkFileInfo
                    ' 変更点を新ハッシュに追加する
                    If hasInfoNew.ContainsKey(idx) = False Then
                        ' An index can pass here once per unchecked tag. The entry is added the
                        ' first time and overwritten after that, leaving the last reread state.
                        hasInfoNew.Add(idx, dsCurrentBmp(idx).FileInfo)
                    Else
                        hasInfoNew(idx) = dsCurrentBmp(idx).FileInfo
                    End If
                End If
            Next
        Next

        'タグの「件数」レジストリを更新

        'レジストリの更新を行う
        Me.SelectedItem = hasInfoNew
        ' Every cached document is saved to the path it is keyed by: file info first, then the
        ' index catalogs, then the updated tag master counts through WriteTagInfo.
        If IsNothing(hasXmlFconf) = False Then
            For Each k As String In hasXmlFconf.Keys
                Dim fdoc As XmlDocument = CType(hasXmlFconf(k), XmlDocument)
                fdoc.Save(k)
            Next
        End If
        If IsNothing(hasXmlIconf) = False Then
            For Each k As String In hasXmlIconf.Keys
                Dim fdoc As XmlDocument = CType(hasXmlIconf(k), XmlDocument)
                fdoc.Save(k)
            Next
        End If

        ProjectEdit.WriteTagInfo(Me.CurrentProjectDataFolder, Me.TagList)

        ' MultiTagGet runs only after all files and the tag master are saved. The apply and
        ' discard buttons are then disabled because the changes are already written.
        Me.MultiTagGet()

        'ＧＵＩの制御
        Me.cmdDISPFILEEXEC.Enabled = False
        Me.cmdDISPFILEBACK.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows a keyword in cobDISPFILEKEYWORD only when every selected image has the same one.
    ''' Distinct KeyWord values are gathered as Hashtable keys, so exactly one key means all agree.
    ''' Example: "sea","sea","sea" gives one key and shows "sea"; "sea","sky" gives two keys and a
    ''' blank box; an empty selection gives zero keys and also a blank box.
    ''' </summary>
    Private Sub MultiKeyWordGet()
        ' キーワードを選択されているイメージすべてから取得し、カギ
        ' もし、すべてのイメージがキーワードを持っていれば、それを
        ' 表示する。もし、すべてのイメージがキーワードを持っていな
        ' ければ、ブランクを表示する    

        Dim ht As New Hashtable
        Dim fi As csFileInfo

        For Each idx As Integer In Me.SelectedItem.Keys
            fi = CType(Me.SelectedItem(idx), csFileInfo)
            ' The Hashtable is used as a set: values stay Nothing and only the key count matters.
            If ht.ContainsKey(fi.KeyWord) = False Then
                ht.Add(fi.KeyWord, Nothing)
            End If
        Next

        If ht.Keys.Count = 1 Then
            Me.cobDISPFILEKEYWORD.Text = CStr(ht.Keys.Cast(Of Object).ElementAtOrDefault(0))
        Else
            Me.cobDISPFILEKEYWORD.Text = ""
        End If

        ' GUIの操作
        Me.cmdDISPFILEEXEC.Enabled = False
        Me.cmdDISPFILEBACK.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes the combo box text as the keyword of every selected image, replacing any old keyword
    ''' rather than merging as tags do. Each item's info is updated in dsCurrentBmp and in a rebuilt
    ''' SelectedItem table. The keyword collection is then written to the project data folder, and
    ''' the combo box is refreshed through MultiKeyWordGet.
    ''' </summary>
    Private Sub MultiKeyWordSet()
        ' キーワードの値を取得する。
        ' テキストコンボボックスの値を、すべてのイメージファイルに上書き・書き込みする
        ' 書き終わったらキーワードコレクションを更新する
        ' 書き換えテクニックはタグ原理と同じだが、キーワードは書き換え・書き込みのため、手間がかからない

        Dim hs As New Hashtable
        Dim fi As csFileInfo

        ' キーワードを選択されているイメージすべてに割り込ます
        Me.Cursor = Cursors.WaitCursor

        ' The status text is set and Refresh forces a repaint before the loop, since the loop runs
        ' on the UI thread and the label would otherwise not show until the loop ends.
        Me.tslSTATUS.Text = CStr(Me.SelectedItemCount) & "枚の画像にキーワード：【" _
            & Me.cobDISPFILEKEYWORD.Text & "】を設定しています"
        Me.Refresh()

        For Each idx As Integer In Me.SelectedItem.Keys
            fi = CType(Me.SelectedItem(idx), csFileInfo)
            ' WriteFileInfoForForm is called with the item's path before the new keyword is
            ' assigned to fi.
            WriteFileInfoForForm(fi.FolderPath, fi.FileName)
            fi.KeyWord = Me.cobDISPFILEKEYWORD.Text

            ' fi is stored back into both dsCurrentBmp(idx) and the new table, so both hold the
            ' changed keyword whether csFileInfo is a class or a structure. Add cannot collide
            ' because the keys come from SelectedItem's own unique keys.
            Me.dsCurrentBmp(idx).FileInfo = fi
            hs.Add(idx, fi)
        Next

        '後片付けと、ハッシュの上書き
        Me.SelectedItem = hs
        Call ProjectEdit.WriteKeywordInfo(Me.CurrentProjectDataFolder, Me.KeywordList)


        Me.tslSTATUS.Text = CStr(Me.SelectedItemCount) & "枚の画像にキーワード：【" _
            & Me.cobDISPFILEKEYWORD.Text & "】を設定しました"
        Me.Refresh()

        ' Rereading from the rebuilt SelectedItem makes the combo box show the value now shared by
        ' all selected items. The cursor is restored only after that.
        Me.MultiKeyWordGet()
        Me.Cursor = Cursors.Default

        ' GUIの操作
        Me.cmdDISPFILEEXEC.Enabled = False
        Me.cmdDISPFILEBACK.Enabled = False

    End Sub

#End Region

#End Region

#Region " ■ GUI制御関連 "
    ''' <summary>
    ''' Discards unsaved edits on the info pane by reloading it from the file named by
    ''' DispFolderPath and DispFileName.
    ''' </summary>
    Private Sub cmdDISPFILEBACK_Click(sender As System.Object, e As System.EventArgs) Handles cmdDISPFILEBACK.Click
        ' 変更破棄ボタン、（は、選択されている項目を選びなおして、フォームを再表示している
        LoadDispFileInfo(Me.DispFolderPath, Me.DispFileName)

    End Sub
    ''' <summary>
    ''' Row 0 of TableLayoutPanel3 is set to 24 or collapsed to 0 together with the menu's
    ''' visibility, so hiding the menu leaves no empty band. Layout is suspended so both changes are
    ''' applied in one pass.
    ''' </summary>
    Private Sub MenuVisibleSet(ByVal value As Boolean)
        Me.SuspendLayout()
        If value = True Then
            Me.TableLayoutPanel3.RowStyles(0).Height = 24.0F
        Else
            Me.TableLayoutPanel3.RowStyles(0).Height = 0.0F
        End If
        Me.MenuStrip1.Visible = value
        Me.Refresh()
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Places the library panel pnlMAIN and the tool panel pnlTOOL in TableLayoutPanel3 for the
    ''' given library view state. A Show_1 side panel starts at row 2 and spans three rows, while a
    ''' Show_2 panel starts at row 3 and spans two. pnlTOOL's column and span therefore leave out
    ''' any side column held by a Show_1 panel. FileInfoViewDispSet applies the same table to the
    ''' right side, so the two methods must stay in agreement.
    ''' </summary>
    Private Sub LibraryViewDispSet(ByVal value As xbLibraryViewVisibleType)
        ' The left column's width is saved only on a real change to Hidden, so hiding twice does
        ' not overwrite it with 0. Example: hiding a 240-wide column stores 240, and a later
        ' Show_1 or Show_2 sets column 0 and pnlMAIN back to 240.
        If Me.LibraryViewVisibleType <> value Then
            If value = xbLibraryViewVisibleType.Hidden Then
                Me.LeftContainerWidth = CInt(Me.TableLayoutPanel3.ColumnStyles.Item(Me.LeftContainerIndex).Width)
            End If
        End If

        Me.LibraryViewVisibleType = value
        Me.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()

        Dim wrkPosition As TableLayoutPanelCellPosition
        Dim wrkSpan As Integer
        Select Case Me.LibraryViewVisibleType

            Case xbLibraryViewVisibleType.Show_1
                ' 1行目：ヘッダ  ｜                         
                ' 2行目：フィルタ｜ツールエリア未使用
                ' 3行目：ツリー  ｜ ビューボード
                ' 4行目：ツリー  ｜ ビューボード
                ' 5行目：状態    ｜ 状態

                Me.tsbTREE_FLOAT.Enabled = True
                Me.pnlMAIN.Visible = True

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlTOOL)
                wrkPosition.Column = 1
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlTOOL, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetColumnSpan(Me.pnlTOOL)
                ' Example: with the file info view in Show_1, the tool panel sits in column 1
                ' only; otherwise it spans columns 1 and 2.
                If Me.FileInfoViewVisibleType = xbFileInfoViewVisibleType.Show_1 Then
                    wrkSpan = 1
                Else
                    wrkSpan = 2
                End If
                Me.TableLayoutPanel3.SetColumnSpan(Me.pnlTOOL, wrkSpan)

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlMAIN)
                wrkPosition.Column = 0
                wrkPosition.Row = 2
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlMAIN, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetRowSpan(Me.pnlMAIN)
                wrkSpan = 3
                Me.TableLayoutPanel3.SetRowSpan(Me.pnlMAIN, wrkSpan)

                Me.pnlMAIN.Width = Me.LeftContainerWidth
                Me.pnlMAIN.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                Me.TableLayoutPanel3.ColumnStyles.Item(0).Width = Me.LeftContainerWidth

            Case xbLibraryViewVisibleType.Show_2
                ' 1行目：ヘッダ  ｜                         
                ' 2行目：ヘッダ  ｜                         
                ' 3行目：フィルタ｜ツールエリア未使用
                ' 4行目：ツリー  ｜ ビューボード
                ' 5行目：ツリー  ｜ ビューボード
                ' 6行目：状態    ｜ 状態

                Me.tsbTREE_FLOAT.Enabled = True
                Me.pnlMAIN.Visible = True

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlTOOL)
                wrkPosition.Column = 0
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlTOOL, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetColumnSpan(Me.pnlTOOL)
                ' Starting from column 0, the tool panel spans columns 0–1 when the right panel is
                ' Show_1, and columns 0–2 otherwise.
                If Me.FileInfoViewVisibleType = xbFileInfoViewVisibleType.Show_1 Then
                    wrkSpan = 2
                Else
                    wrkSpan = 3
                End If
                Me.TableLayoutPanel3.SetColumnSpan(Me.pnlTOOL, wrkSpan)

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlMAIN)
                wrkPosition.Column = 0
                wrkPosition.Row = 3
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlMAIN, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetRowSpan(Me.pnlMAIN)
                wrkSpan = 2
                Me.TableLayoutPanel3.SetRowSpan(Me.pnlMAIN, wrkSpan)

                Me.pnlMAIN.Width = Me.LeftContainerWidth
                Me.pnlMAIN.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                Me.TableLayoutPanel3.ColumnStyles.Item(0).Width = Me.LeftContainerWidth

            ' Hidden collapses column 0 to zero and leaves pnlTOOL where the previous state put
            ' it.
            Case xbLibraryViewVisibleType.Hidden
                ' 1行目：ヘッダ  ｜                       
                ' 2行目：フィルタ｜ツールエリア未使用
                ' 3行目：状態    ｜ 状態


                Me.tsbTREE_FLOAT.Enabled = False
                Me.pnlMAIN.Visible = False
                Me.pnlMAIN.Width = 0
                Me.TableLayoutPanel3.ColumnStyles.Item(0).Width = 0
        End Select

        Me.TableLayoutPanel3.ResumeLayout()
        Me.ResumeLayout()

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Right-side counterpart of LibraryViewDispSet, placing pnlFILEINFO in column 2. It uses the
    ''' same row rules and restores the saved width through RightContainerWidth. pnlTOOL's column
    ''' and span are recomputed from the current library view state, matching the table used there.
    ''' </summary>
    Private Sub FileInfoViewDispSet(ByVal value As xbFileInfoViewVisibleType)
        If Me.FileInfoViewVisibleType <> value Then
            If value = xbFileInfoViewVisibleType.Hidden Then
                Me.RightContainerWidth = CInt(Me.TableLayoutPanel3.ColumnStyles(Me.RightContainerIndex).Width)
            End If
        End If

        Me.FileInfoViewVisibleType = value

        Me.TableLayoutPanel3.SuspendLayout()

        Dim wrkPosition As TableLayoutPanelCellPosition
        Dim wrkSpan As Integer
        Select Case Me.FileInfoViewVisibleType

            Case xbFileInfoViewVisibleType.Show_1

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlTOOL)
                ' Example: library Show_1 puts pnlTOOL at column 1 with span 1; library Show_2 or
                ' Hidden puts it at column 0 with span 2, stopping before column 2.
                If Me.LibraryViewVisibleType = xbLibraryViewVisibleType.Show_1 Then
                    wrkPosition.Column = 1
                Else
                    ' 1行目：ヘッダ  ｜                         
                    ' 2行目：フィルタ｜ツールエリア未使用
                    ' 3行目：状態    ｜ 状態
                    wrkPosition.Column = 0
                End If
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlTOOL, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetColumnSpan(Me.pnlTOOL)
                If Me.LibraryViewVisibleType = xbLibraryViewVisibleType.Show_1 Then
                    wrkSpan = 1
                Else
                    wrkSpan = 2
                End If
                Me.TableLayoutPanel3.SetColumnSpan(Me.pnlTOOL, wrkSpan)

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlFILEINFO)
                wrkPosition.Column = 2
                wrkPosition.Row = 2
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlFILEINFO, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetRowSpan(Me.pnlFILEINFO)
                wrkSpan = 3
                Me.TableLayoutPanel3.SetRowSpan(Me.pnlFILEINFO, wrkSpan)

                Me.pnlFILEINFO.Width = Me.RightContainerWidth
                Me.pnlFILEINFO.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                Me.TableLayoutPanel3.ColumnStyles.Item(2).Width = Me.RightContainerWidth

                ' Only TableLayoutPanel3 is suspended here, and each case resumes it itself. The
                ' panel is made visible only after layout resumes.
                Me.TableLayoutPanel3.ResumeLayout()

                Me.tsbINFO_FLOAT.Enabled = True
                Me.pnlFILEINFO.Visible = True

            Case xbFileInfoViewVisibleType.Show_2

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlTOOL)
                If Me.LibraryViewVisibleType = xbLibraryViewVisibleType.Show_1 Then
                    wrkPosition.Column = 1
                Else
                    wrkPosition.Column = 0
                End If
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlTOOL, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetColumnSpan(Me.pnlTOOL)
                If Me.LibraryViewVisibleType = xbLibraryViewVisibleType.Show_1 Then
                    wrkSpan = 2
                Else
                    wrkSpan = 3
                End If
                Me.TableLayoutPanel3.SetColumnSpan(Me.pnlTOOL, wrkSpan)

                wrkPosition = Me.TableLayoutPanel3.GetCellPosition(Me.pnlFILEINFO)
                wrkPosition.Column = 2
                wrkPosition.Row = 3
                Me.TableLayoutPanel3.SetCellPosition(Me.pnlFILEINFO, wrkPosition)
                wrkSpan = Me.TableLayoutPanel3.GetRowSpan(Me.pnlFILEINFO)
                wrkSpan = 2
                Me.TableLayoutPanel3.SetRowSpan(Me.pnlFILEINFO, wrkSpan)

                Me.pnlFILEINFO.Width = Me.RightContainerWidth
                Me.pnlFILEINFO.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                Me.TableLayoutPanel3.ColumnStyles(2).Width = Me.RightContainerWidth

                Me.TableLayoutPanel3.ResumeLayout()

                Me.tsbINFO_FLOAT.Enabled = True
                Me.pnlFILEINFO.Visible = True

            Case xbFileInfoViewVisibleType.Hidden
                Me.tsbINFO_FLOAT.Enabled = False
                Me.pnlFILEINFO.Visible = False
                Me.pnlFILEINFO.Width = 0
                Me.TableLayoutPanel3.ColumnStyles(2).Width = 0
                Me.TableLayoutPanel3.ResumeLayout()
        End Select
    End Sub

#End Region

#Region " ■ アルバムイメージ操作関連 "
    ''' <summary>
    ''' Creates a new album and returns its ID. An empty or Nothing AlbumID is replaced by the
    ''' current time formatted to the second. The album is registered in the project data, its
    ''' library and thumbnail folders named by the ID are created if absent, and an AlbumInfo with
    ''' default view settings is appended to AlbumList. The returned ID is also the directory name,
    ''' so callers can locate the new folders with it.
    ''' </summary>
    Private Function CreateAlbum(ByVal AlbumName As String, ByVal AlbumID As String, Optional ByVal SourceFolder As String = "") As String
        ' アルバムを新規作成する
        ' Ｓ１．アルバムリストを作成
        ' Ｓ２．アルバムマスタをリロードする
        ' Ｓ３．アルバムを選択した状態に持っていく
        ' Ｓ４．画像を表示、Pictureboxを確定する

        If Len(AlbumID) = 0 Then
            AlbumID = Format(Now(), "yyyy.MM.dd.HH.mm.ss")
        End If

        Call ProjectEdit.AddAlbumInfo(Me.CurrentProjectDataFolder,
                                      AlbumName, AlbumID,
                                      AlbumTypeInfo.Album)
        If Not (Directory.Exists(CurrentProjectLibraryFolder & "/" & AlbumID)) Then _
            Directory.CreateDirectory(CurrentProjectLibraryFolder & "/" & AlbumID)
        If Not (Directory.Exists(CurrentProjectThumbFolder & "/" & AlbumID)) Then _
            Directory.CreateDirectory(CurrentProjectThumbFolder & "/" & AlbumID)

        Dim wrkAlbum As New AlbumInfo
        With wrkAlbum
            .Type = AlbumTypeInfo.Album
            .AlbumName = AlbumName
            .DirectoryName = AlbumID
            .SourceFolder = ""
            .KeyPicture = ""
            .LibraryVisible = True
            .ListVisible = True
            .ImageViewOption.ViewStyle = pvViewStyle.Single
            .ImageViewOption.ViewScrollMode = pvViewScrollMode.Page
            .ImageViewOption.ViewCource = pvViewCource.TopToBottom
            .ImageViewOption.ViewThumbnailDisp = False
            .ImageViewOption.ViewThumbnailPosition = pvThumbnailPosition.Top

            .ImageViewOption.ViewBookmarkDisp = False
            .GroupID = "none"
            .UseLCM = False
        End With
        Me.AlbumList.Add(wrkAlbum)

        Return AlbumID
    End Function

    ''' <summary>
    ''' In library mode, toggles or sets the selection of the clicked image; other display modes do
    ''' nothing. The thumbnail view hit-tests the mouse point against hasBmpRect and flips the
    ''' item's Checked state. The list views take the index from the clicked ListViewItem's key and
    ''' use its Selected state.
    ''' </summary>
    Private Sub PCL_MouseClick(Optional sender As Object = Nothing, Optional e As MouseEventArgs = Nothing)
        If IsNothing(dsCurrentBmp) = True Then Exit Sub

        ' While MultiSelectDragAction is True the click is ignored. PCL_MouseDown clears this flag
        ' on each press.
        If Me.MultiSelectDragAction = True Then
            Exit Sub
        End If

        Call Me.MiniSlideViewDispose()

        Select Case Me.DisplayMode
            Case xbDisplayMode.Library
                Dim idx As Integer

                Select Case Me.CurrentViewStyle
                    Case xbViewStyle.xb_thumbnail
                        idx = GetClickablePictureIndex(Me.hasBmpRect, e)
                        If (idx = -1) Then Exit Sub
                        ' fileinfo取得
                        FileSelect(idx, Not Me.dsCurrentBmp(idx).Checked)

                        Call Me.DispTargetInfo()
                        ' When ListView views are in use, the matching item, looked up by the key
                        ' FolderPath/FileName, is kept in step with the thumbnail's Checked state.
                        If Me.UseViewMode_Win_Detail OrElse Me.UseViewMode_Win_Tile Then
                            ' ListView操作
                            Me.lsvMAIN.Items.Item(Me.dsCurrentBmp(idx).FolderPath & "/" & Me.dsCurrentBmp(idx).FileName).Selected =
                                Me.dsCurrentBmp(idx).Checked
                        End If

                    Case xbViewStyle.win_detail
                        ' The ListView position of the key is used directly as the dsCurrentBmp
                        ' index. -1 (not found) and positions beyond the list both end the
                        ' handler.
                        idx = Me.lsvMAIN.Items.IndexOfKey(sender.name)
                        If idx < 0 Then Exit Sub
                        If idx > Me.dsCurrentBmp.Count - 1 Then Exit Sub

                        FileSelect(idx, CType(sender, ListViewItem).Selected)
                        Me.lsvMAIN.Select()

                    Case xbViewStyle.win_tile
                        idx = Me.lsvMAIN.Items.IndexOfKey(sender.name)
                        If idx < 0 Then Exit Sub
                        If idx > Me.dsCurrentBmp.Count - 1 Then Exit Sub
                        FileSelect(idx, CType(sender, ListViewItem).Selected)
                        Me.lsvMAIN.Select()
                End Select
                ' Only the thumbnail view draws on pnlVIEWBOARD, so only that view repaints it;
                ' pnlOBJECT is repainted in all three styles.
                If Me.CurrentViewStyle = xbViewStyle.xb_thumbnail Then Me.pnlVIEWBOARD.Refresh()
                Me.pnlOBJECT.Refresh()
            Case xbDisplayMode.DISP_Queue
            Case xbDisplayMode.DISP_KeyImage
            Case xbDisplayMode.DISP_Link
            Case xbDisplayMode.Library
            Case xbDisplayMode.DISP_ComicBook
            Case xbDisplayMode.DISP_Detail
        End Select
    End Sub

    ''' <summary>
    ''' Fills the file info pane according to the selection count. None clears it, one loads that
    ''' item's full info, and two or more show placeholder labels plus only the values common to all
    ''' items. Example: three items give the file name label "(3個のファイル)".
    ''' </summary>
    Private Sub DispFileInfo()
        ' ファイル情報の表示
        ' 選択数と状態によって制御する

        If Me.SelectedItemCount > 0 Then
            ' SelectedItem's keys are dsCurrentBmp indexes, so with one item selected its single
            ' key picks the item whose FileInfo is loaded.
            If Me.SelectedItemCount = 1 Then
                ' 単一選択
                LoadDispFileInfo(Me.dsCurrentBmp(CInt(Me.SelectedItem.Keys.Cast(Of Object).ElementAtOrDefault(0))).FileInfo)
            Else

                ' タグ入力関連のコントロールは有効化
                Me.cobDISPFILETAG.Enabled = True
                Me.lstDISPFILETAG.Enabled = True
                Me.chkDISPFILEHIDDEN.Enabled = True
                ' 複数選択中表示
                Me.cmdDISPFILEEXEC.Enabled = False
                Me.cmdDISPFILEBACK.Enabled = False

                Me.lblDISPALBUMNAME.Text = "(複数の値)"
                Me.lblDISPFILENAME.Text = "(" & Me.SelectedItemCount & "個のファイル)"
                Me.lblDISPFILEEXT.Text = "(複数の値)"
                Me.lblDISPFILESIZE.Text = "(複数の値)"
                Me.lblDISPFILEHASH.Text = "(複数の値)"
                Me.lblDISPFILEWIDTH.Text = "(複数の値)"
                Me.lblDISPFILEHEIGHT.Text = "(複数の値)"
                Me.lblDISPFILECRTYMD.Text = "(複数の値)"
                Me.lblDISPFILEUPDYMD.Text = "(複数の値)"
                Me.lblDISPFILELOADYMD.Text = "(複数の値)"

                ' TAB「EXIF情報」
                Me.lsvEXIF.Items.Clear()

                ' TAB「タグ情報」
                Me.cobDISPFILETAG.Text = ""
                ' The tag list is emptied before MultiTagGet refills it from the selected items.
                ' The hidden checkbox is set to Indeterminate because the items may differ.
                lstDISPFILETAG.Items.Clear()

                ' TAB「メモ表示」

                ' 全てについてタグ情報を問い合わせ、チェックON
                ' ただし、タグ情報は集合をとり一致するものをチェック表示する
                Me.chkDISPFILEHIDDEN.CheckState = CheckState.Indeterminate


                Me.MultiTagGet()
                ' 全てについてキーワードとプロジェクト名をチェック
                ' ただし一致しない場合、空文字を入れる
                Me.MultiKeyWordGet()
                'TABメモ表示
                txtDISPFILEMEMO.Text = ""
                ' Memo editing is disabled while several items are selected; only the single-item
                ' path offers it.
                txtDISPFILEMEMO.Enabled = False
                cmdDISPFILEMEMO_SET.Enabled = False
                cmdDISPFILEMEMO_CANCEL.Enabled = False
            End If
        Else
            Call Me.ClearDispFileInfo()
        End If
    End Sub
    ''' <summary>
    ''' On a left press, records where the press started so later handlers can tell a click on an
    ''' image from a drag. A middle press runs the middle-button action, and a right press attaches
    ''' a context menu.
    ''' </summary>
    Private Sub PCL_MouseDown(Optional ByVal sender As Object = Nothing, Optional ByVal e As MouseEventArgs = Nothing)
        Dim wrkIndex As Integer
        Dim rcm As ContextMenuStrip

        ' Cleared on every press, so PCL_MouseClick proceeds unless the flag is set True again
        ' before the click.
        Me.MultiSelectDragAction = False

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' -1,-1 marks "no press point". The values stay that way when a press in the album
                ' thumbnail view hits no image.
                Me.ViewBoardClickedPoint.X = -1
                Me.ViewBoardClickedPoint.Y = -1
                Me.ViewBoardDraggedPoint.X = -1
                Me.ViewBoardDraggedPoint.Y = -1
                ' マルチセレクトドラッグを想定、画像のクリックの場合は、座標で判断する

                Select Case Me.DisplayMode
                    Case xbDisplayMode.Library
                        Select Case Me.CurrentViewStyle
                            Case xbViewStyle.xb_thumbnail
                                ' In the album view the press is kept only when it lands on an
                                ' image, and both point and index are saved as the drag origin.
                                ' The album-file view saves the point without a hit test.
                                If Me.DisplayType = xbFindType.Album Then

                                    ' パラメータに変換。e.X、e.Yを、ReQ_GetClickablePictureIndex()に持っていく
                                    ' クリックした場所のピクチャーボックスを探す
                                    wrkIndex = GetClickablePictureIndex(Me.hasBmpRect, e)
                                    If wrkIndex = -1 Then
                                        Exit Sub
                                    Else
                                        ' ドラッグ移動
                                        Me.ViewBoardClickedPoint = e.Location
                                        Me.ViewBoardClickedIndex = wrkIndex
                                    End If

                                End If
                                If Me.DisplayType = xbFindType.AlbumFile Then
                                    Me.ViewBoardClickedPoint = e.Location
                                End If
                        End Select
                    Case xbDisplayMode.DISP_Queue
                    Case xbDisplayMode.DISP_KeyImage
                    Case xbDisplayMode.DISP_Link
                    Case xbDisplayMode.Library
                    Case xbDisplayMode.DISP_ComicBook
                    Case xbDisplayMode.DISP_Detail
                End Select

            Case Windows.Forms.MouseButtons.Middle
                ' マウスセンター
                Me.MiddleButtonClickProc(e)
            Case Windows.Forms.MouseButtons.Right
                ' The menu is built for index -1 and assigned to pnlVIEWBOARD.
                rcm = Me.SetContext(sender, e, -1)
                Me.pnlVIEWBOARD.ContextMenuStrip = rcm
        End Select

    End Sub
#End Region

End Class
