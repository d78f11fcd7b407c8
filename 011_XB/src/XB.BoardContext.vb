' Builds right-click context menus and handles dragging on the view board. SetContext finds the
' picture under the cursor, makes it the target and picks a menu for the current DisplayType,
' rebuilding its submenus each time. PCL_MouseMove, Timer1_Tick and PCL_MouseUp share
' ViewBoardClickedPoint and ViewBoardDraggedPoint, where -1 means unset, along with
' ViewBoardClickedIndex, MultiSelectDragAction, mda and the HighLight flags in dsCurrentBmp. In
' Album view, a drag past 15 pixels tracks a drop point and auto-scrolls through Timer1 near the
' panel edges, and releasing it over another album offers to merge the two. In AlbumFile view, a
' drag draws a rubber band, and releasing it selects every picture rectangle it touches. Moves and
' releases do nothing until ViewBoardClickedPoint holds a point.
Imports System.IO
Imports System.Xml.XPath
Imports csCore.Forms
Imports csCore
Imports csCore.CatalogModules
Imports csCore.ApplicationUtility
Imports csCore.ImageModules

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    '-----------------------------------------------------------------------------------
    '最終画像表示 Private Variables

    '表示するデータの種類

    '-----------------------------------------------------------------------------------
    '共通

    '編集中のプロジェクトのパス

    '編集中のプロジェクトのLibraryフォルダパス

    '-----------------------------------------------------------------------------------
    'ExplorerMode及びQueueModeにて、ContextMenuの判定に使用する。
    '最大の選択ファイル数を求める場合、若しくは特定のファイルのみを判定条件としたい場合に使用する。
    '選択ファイル規定数にて求める場合、SelectedItem.countで判定を行えば良い。

    'ファイルの選択状態毎に使用。
    'Keyは選択されたファイルの始まりの検索順位。
    'Dataは選択されたファイル情報。
    'ファイルの選択数を格納します。
    '-----------------------------------------------------------------------------------

    'ViewBoardにてMouseDownされた場合に使用する。
    'MouseDownされた座標を取得する（ -1なら未クリック状態を示す）
    'MouseClickされたIndex番号を記録（BmpRectListのindex）
    'ViewBoardにてMouseDragされた場合に使用する。
    'MouseDragされた座標を記録する。（ -1なら未クリック状態を示す）
    'MouseDragされたIndex番号を記録（BmpRectListのindex）

    '-----------------------------------------------------------------------------------
    'ListView関係（最大表示スタイルは該当モードに準拠する）

    'ListViewの表示スタイル（アイコン表示、リスト表示）

    '-----------------------------------------------------------------------------------

    '各種リストオブジェクト取得

    'General Pageのドラッグ中に複数選択されていたらTrue、そうでなければFalseを設定する

    '-----------------------------------------------------------------------------------

    Private Function SetContext(sender As Object, e As MouseEventArgs, Optional index As Integer = -1) As ContextMenuStrip

        SetContext = Nothing

        ' rc counts the items added to a submenu, and rcc is the picture index under the cursor;
        ' rcc stays -1 when nothing is hit, which selects the background menu below.
        Dim rc As Integer
        Dim rcc As Integer = -1

        ' An index of -1 means the caller gave none, so it is derived from the view style; any
        ' other style leaves rcc at -1.
        If index = -1 Then
            Select Case CurrentViewStyle
                Case xbViewStyle.xb_thumbnail
                    ' The thumbnail hit test needs the mouse location, so a call without e falls
                    ' through to the background menu.
                    If IsNothing(e) Then Exit Select
                    rcc = GetClickablePictureIndex(hasBmpRect, e)
                Case xbViewStyle.Win_Detail,
                    xbViewStyle.Win_Tile

                    ' In list styles, sender is late-bound and its name is looked up as an item
                    ' key; an unknown key gives -1.
                    rcc = lsvMAIN.Items.IndexOfKey(sender.name)
            End Select
        Else
            rcc = index
        End If

        If rcc <> -1 Then

            ' The panels are repainted only when the target changes, which keeps repeated
            ' right-clicks on one picture from causing extra redraws.
            If TargetIndex <> rcc Then
                TargetIndex = rcc
                pnlVIEWBOARD.Refresh()
                pnlOBJECT.Refresh()
            End If
        End If

        ' No picture was hit: the general menu ctmMENU is set up for the current DisplayType and
        ' returned.
        If rcc = -1 Then

            tsmMENU_LOCATIONMOVE_PARENT.Enabled = False

            'Menu Select Load
            tsmMENU_ALBUM_MANAGER.Visible = False
            ' All three manager entries and their separator are hidden first, so one shown by an
            ' earlier call for another view does not stay visible.
            tsmMENU_TAG_MANAGER.Visible = False
            tsmMENU_KEYWORD_MANAGER.Visible = False
            tsmMENU_SP4.Visible = False

            Select Case DisplayType
                Case xbFindType.Album
                    tsmMENU_ALLPICSELSET.Enabled = False
                    tsmMENU_ALLPICSELCLR.Enabled = False

                    tsmMENU_ALBUM_MANAGER.Visible = True

                    tsmMENU_SP4.Visible = True
                Case xbFindType.Tag

                    tsmMENU_ALLPICSELSET.Enabled = False
                    tsmMENU_ALLPICSELCLR.Enabled = False

                    tsmMENU_TAG_MANAGER.Visible = True

                    tsmMENU_SP4.Visible = True
                Case xbFindType.Keyword
                    tsmMENU_ALLPICSELSET.Enabled = False
                    tsmMENU_ALLPICSELCLR.Enabled = False

                    tsmMENU_KEYWORD_MANAGER.Visible = True

                    tsmMENU_SP4.Visible = True
                Case xbFindType.Search_Catalog_Tag
                    tsmMENU_ALLPICSELSET.Enabled = False
                    tsmMENU_ALLPICSELCLR.Enabled = False
                Case xbFindType.Search_Catalog_Keyword
                    tsmMENU_ALLPICSELSET.Enabled = False
                    tsmMENU_ALLPICSELCLR.Enabled = False

                Case Else
                    ' Moving to the parent location and the select-all and clear-all commands are
                    ' enabled only for views not listed above.
                    tsmMENU_LOCATIONMOVE_PARENT.Enabled = True

                    tsmMENU_ALLPICSELSET.Enabled = True
                    tsmMENU_ALLPICSELCLR.Enabled = True
            End Select

            Return ctmMENU
        End If

        ' A picture was hit: most menus get rcc in their Tag, so their item handlers know which
        ' picture was clicked.
        Select Case DisplayType
            Case xbFindType.Album
                ctmALBUM.Tag = rcc
                Return ctmALBUM
            Case xbFindType.Tag
                ctmTAG.Tag = rcc
                Return ctmTAG
            Case xbFindType.Queue
                ctmQUEUE.Tag = rcc
                Return ctmQUEUE
            Case xbFindType.Keyword
                ' Keyword and catalog search views get a new empty menu, so no picture commands
                ' are offered there.
                Return New System.Windows.Forms.ContextMenuStrip
            Case xbFindType.Search_Catalog_Tag, xbFindType.Search_Catalog_Keyword
                Return New System.Windows.Forms.ContextMenuStrip
            Case xbFindType.TrushFile
                ' With nothing selected, the event is passed to PCL_MouseClick before the trash
                ' menu is returned.
                If SelectedItemCount = 0 Then
                    Call PCL_MouseClick(sender, e)
                End If
                Return ctmTRUSH
            Case xbFindType.Explorer
                ctmEXPLORER.Tag = rcc
                Return ctmEXPLORER

            Case Else
                If SelectedItemCount = 0 Then
                    Call PCL_MouseClick(sender, e)
                End If

                ' Every other view, AlbumFile and QueueFile included, uses the picture menu, whose
                ' dynamic submenus are rebuilt below on every opening.
                ctmPICTURE.Tag = rcc

                '--------------------
                'Pic ContextMenu Load

                If DisplayType = xbFindType.AlbumFile Then
                    ' Album_LargeIconModeの場合は利用可能
                    Dim cnt As Integer = 0
                    ' The submenu is cleared first, or items from earlier openings would pile up.
                    tsmPICTURE_MOVE_ALBUM.DropDownItems.Clear()

                    Dim rsc = GetState(xbFindType.AlbumFile)

                    ' The first entry of the saved AlbumFile state gives the folder of the album
                    ' being shown; it is kept in the submenu Tag and used below to leave that
                    ' album out.
                    Dim ArcFileFolder As String = rsc.cr(0).Value
                    tsmPICTURE_MOVE_ALBUM.Tag = ArcFileFolder

                    ' When this config value is "true", the submenu lists album groups (Tag is the
                    ' group ID) instead of albums, and each group item hooks its handler to Paint,
                    ' not Click.
                    If ReadConfig(CurrentProjectPath, "Context Option Album Disp Group Flg") = "true" Then
                        Dim item As ToolStripMenuItem
                        For Each dim_data As AlbumGroupInfo In AlbumGroupList
                            item = New ToolStripMenuItem(dim_data.Name)
                            item.Tag = dim_data.ID
                            AddHandler item.Paint, AddressOf tsmPICTURE_MOVE_ALBUM_GroupItems_Enter

                            Me.tsmPICTURE_MOVE_ALBUM.DropDownItems.Add(item)
                            cnt += 1
                        Next

                    Else
                        ' The config value decides which albums appear: "1" all, "2" only
                        ' LibraryVisible, "3" only ListVisible; any other value shows none, so cnt
                        ' stays 0 and the submenu is disabled.
                        Dim ActiveType As String = CatalogModules.ReadConfig(CurrentProjectPath, "Context Option Album Disp Flg")
                        Dim vsb As Boolean
                        Dim ctmMenuList = New List(Of ToolStripMenuItem)

                        For Each dim_data As AlbumInfo In AlbumList

                            '現在のフォルダが選択フォルダなら無視
                            '   ※ﾌｫﾙﾀﾞの選択時点で条件に満たない場合はOKIQを発動できないようにするので、ここでは考慮していない
                            If dim_data.DirectoryName = ArcFileFolder Then Continue For

                            vsb = False
                            Select Case ActiveType
                                Case "1"
                                    vsb = True
                                Case "2"
                                    If dim_data.LibraryVisible = True Then vsb = True
                                Case "3"
                                    If dim_data.ListVisible = True Then vsb = True
                            End Select
                            If vsb = True Then
                                Dim item As ToolStripMenuItem
                                ' Long names are cut to 25 characters plus "...": a 30-character
                                ' name shows its first 25 characters, and a name of exactly 25
                                ' also gets the ellipsis.
                                If Len(dim_data.AlbumName) >= 25 Then
                                    item = New ToolStripMenuItem(Mid(dim_data.AlbumName, 1, 25) + "...")
                                Else
                                    item = New ToolStripMenuItem(dim_data.AlbumName)
                                End If
                                ' The item Tag carries the target album folder for
                                ' tsmPICTURE_MOVE_ALBUM_Items_Click.
                                item.Tag = dim_data.DirectoryName
                                ctmMenuList.Add(item)
                                AddHandler item.Click, AddressOf tsmPICTURE_MOVE_ALBUM_Items_Click
                                cnt += 1
                            End If
                        Next
                        ' Items are gathered first and added in one AddRange call.
                        If ctmMenuList.Count <> 0 Then
                            Me.tsmPICTURE_MOVE_ALBUM.DropDownItems.AddRange(ctmMenuList.ToArray)
                        End If
                    End If

                    ' An empty submenu is disabled rather than shown with nothing in it.
                    If cnt = 0 Then
                        Me.tsmPICTURE_MOVE_ALBUM.Enabled = False
                    Else
                        Me.tsmPICTURE_MOVE_ALBUM.Enabled = True
                    End If
                Else
                    ' Moving to another album is offered only while an album's files are shown.
                    Me.tsmPICTURE_MOVE_ALBUM.Enabled = False
                End If

                ' The Tag holds the clicked picture's AlbumId, and opening the album is disabled
                ' when that album's files are already on screen.
                Me.tsmPICTURE_OPEN_ALBUM.Tag = dsCurrentBmp(rcc).FileInfo.AlbumId
                If DisplayType <> xbFindType.AlbumFile Then
                    Me.tsmPICTURE_OPEN_ALBUM.Enabled = True
                Else
                    Me.tsmPICTURE_OPEN_ALBUM.Enabled = False
                End If

                ' Deleting the picture and removing it from a queue exclude each other: in
                ' QueueFile view only queue removal is enabled.
                If DisplayType <> xbFindType.QueueFile Then
                    Me.tsmiPICTUREDEL.Enabled = True
                    Me.tsmPICTURE_QUEUE_DEL.Enabled = False
                Else
                    Me.tsmiPICTUREDEL.Enabled = False
                    Me.tsmPICTURE_QUEUE_DEL.Enabled = True
                End If

                ' Open Tag

                rc = 0
                ' The Open Tag submenu lists the clicked picture's tags, skipping the "{無し}"
                ' placeholder; rc counts what was added, and zero disables the entry.
                Me.tsmPICTURE_OPEN_TAG.DropDownItems.Clear()

                For Each dim_data In dsCurrentBmp(rcc).FileInfo.Tag

                    '無しタグの場合は無視する
                    If dim_data.TagName = "{無し}" Then
                        Continue For
                    End If

                    Dim item As New ToolStripMenuItem(dim_data.TagName)
                    AddHandler item.Click, AddressOf tsmPICTURE_OPEN_TAG_Items_Click
                    Me.tsmPICTURE_OPEN_TAG.DropDownItems.Add(item)
                    rc += 1
                Next

                If rc = 0 Then
                    Me.tsmPICTURE_OPEN_TAG.Enabled = False
                Else
                    Me.tsmPICTURE_OPEN_TAG.Enabled = True
                End If

                ' Queue Add Tag

                rc = 0
                ' One item per queue, each tagged with its QueueID; with no queues rc stays 0 and
                ' the entry is disabled.
                Me.tsmPICTURE_QUEUE_ADD.DropDownItems.Clear()

                If QueueList.Count <> 0 Then
                    For Each dim_data In QueueList
                        Dim item As New ToolStripMenuItem(dim_data.QueueName)
                        item.Tag = dim_data.QueueID

                        AddHandler item.Click, AddressOf tsmPICTURE_QUEUE_ADD_Item_Click

                        Me.tsmPICTURE_QUEUE_ADD.DropDownItems.Add(item)

                        rc += 1
                    Next
                End If

                If rc = 0 Then
                    Me.tsmPICTURE_QUEUE_ADD.Enabled = False
                Else
                    Me.tsmPICTURE_QUEUE_ADD.Enabled = True
                End If


                'Pic ContextMenu Load
                '--------------------
                Return ctmPICTURE

        End Select

    End Function

    ''' <summary>
    ''' Runs only while a click point is recorded; e is read without a null check in both branches,
    ''' so callers must pass it then.
    ''' </summary>
    Private Sub PCL_MouseMove(Optional sender As Object = Nothing, Optional e As MouseEventArgs = Nothing)

        If Not (ViewBoardClickedPoint.X = -1 OrElse ViewBoardClickedPoint.Y = -1) Then

            'ハイライトする要素がないならハイライトしない。
            If IsNothing(dsCurrentBmp) Then
                ' Without a picture list there is nothing to highlight.
                Exit Sub
            End If

            Select Case DisplayType
                ' In Album view the highlight follows the cursor: all flags are cleared, and the
                ' album under the cursor, stored in mda, is lit.
                Case xbFindType.Album
                    'MouseMove時にHighlighting処理を実行
                    For ix As Integer = 0 To dsCurrentBmp.Count - 1
                        '全イメージの強調を解除する
                        dsCurrentBmp.Item(ix).HighLight = False
                    Next
                    mda = GetClickablePictureIndex(hasBmpRect, e)
                    If mda <> -1 Then
                        '対象イメージの強調を行う
                        dsCurrentBmp.Item(mda).HighLight = True
                    End If

                    ' A drag starts once either axis moves 15 pixels or more: from a click at
                    ' (100,100), (110,114) still counts as a click and resets the dragged point,
                    ' but (100,116) records it.
                    If Math.Abs(ViewBoardClickedPoint.X - e.Location.X) >= 15 OrElse Math.Abs(ViewBoardClickedPoint.Y - e.Location.Y) >= 15 Then
                        ViewBoardDraggedPoint = e.Location

                        ' Timer1 ticks every 50 ms and is re-enabled only when the cursor is
                        ' within 50 pixels of the top or bottom edge, which makes the board
                        ' auto-scroll.
                        Timer1.Interval = 50
                        Timer1.Enabled = False
                        If Timer1.Enabled = False Then
                            If e.Location.Y <= 50 Then
                                Timer1.Enabled = True
                            Else
                                Timer1.Enabled = False
                            End If
                        End If
                        If Timer1.Enabled = False Then
                            If pnlVIEWBOARD.Height - e.Location.Y <= 50 Then
                                Timer1.Enabled = True
                            Else
                                Timer1.Enabled = False
                            End If
                        End If
                    Else
                        ViewBoardDraggedPoint.X = -1
                        ViewBoardDraggedPoint.Y = -1
                    End If
                    pnlVIEWBOARD.Refresh()
                Case xbFindType.AlbumFile

                    ' A 2-pixel move marks a rubber-band selection, which PCL_MouseUp then
                    ' applies.
                    If Math.Abs(ViewBoardClickedPoint.X - e.Location.X) >= 2 OrElse Math.Abs(ViewBoardClickedPoint.Y - e.Location.Y) >= 2 Then
                        Me.MultiSelectDragAction = True
                    End If

                    ViewBoardDraggedPoint = e.Location
                    Dim sx As Integer
                    Dim sy As Integer
                    ' The two corners are normalized into a positive rectangle: click (50,80) and
                    ' drag (20,100) give x=20, y=80, sx=30, sy=20.
                    Dim x As Integer = Math.Min(ViewBoardClickedPoint.X, ViewBoardDraggedPoint.X)
                    Dim y As Integer = Math.Min(ViewBoardClickedPoint.Y, ViewBoardDraggedPoint.Y)
                    sx = Math.Max(ViewBoardClickedPoint.X, ViewBoardDraggedPoint.X) - x
                    sy = Math.Max(ViewBoardClickedPoint.Y, ViewBoardDraggedPoint.Y) - y

                    'MouseMove時にHighlighting処理を実行
                    pnlVIEWBOARD.Refresh()

                    '矩形を描く

                    Using sbrush As New SolidBrush(Color.FromArgb(25, Color.Red))
                        ' The band is drawn straight onto the panel after Refresh, so it lasts
                        ' only until the next repaint and is redrawn on every move.
                        Using g As Graphics = pnlVIEWBOARD.CreateGraphics
                            Dim rect As New Rectangle(x, y, sx, sy)
                            g.FillRectangle(sbrush, rect)
                            g.DrawRectangle(Pens.Red, rect)
                        End Using
                    End Using
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Assumes dsCurrentBmp exists; the highlight is recomputed here because the list scrolls under
    ''' a cursor that may not be moving.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        For ix As Integer = 0 To dsCurrentBmp.Count - 1
            '全イメージの強調を解除する
            dsCurrentBmp.Item(ix).HighLight = False
        Next

        Dim pnt As Point = pnlVIEWBOARD.PointToClient(Cursor.Position)
        ' The cursor is converted to panel coordinates and wrapped in a synthetic left-click
        ' event, so the usual hit test can be reused.
        mda = GetClickablePictureIndex(hasBmpRect, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, pnt.X, pnt.Y, 0))
        If mda <> -1 Then
            '対象イメージの強調を行う
            dsCurrentBmp.Item(mda).HighLight = True
        End If

        ' The scroll step depends on distance from the top edge: within 15 px it is 60, within 30
        ' px 35, within 60 px 20.
        If pnt.Y <= 15 Then
            'スクロール操作タイマー処理(上)
            If vsbFLP.Value >= 60 Then
                vsbFLP.Value -= 60
            Else
                ' When the value is below the step it is set to 0 and the timer stops; e.g. Value
                ' 40 with the cursor at y=10 goes to 0.
                vsbFLP.Value -= vsbFLP.Value
                Timer1.Enabled = False
            End If
        ElseIf pnt.Y <= 30 Then
            'スクロール操作タイマー処理(上)
            If vsbFLP.Value >= 35 Then
                vsbFLP.Value -= 35
            Else
                vsbFLP.Value -= vsbFLP.Value
                Timer1.Enabled = False
            End If

        ElseIf pnt.Y <= 60 Then
            'スクロール操作タイマー処理(上)
            If vsbFLP.Value >= 20 Then
                vsbFLP.Value -= 20
            Else
                vsbFLP.Value -= vsbFLP.Value
                Timer1.Enabled = False
            End If
        End If

        ' The bottom edge uses the same bands and clamps at Maximum, stopping the timer once
        ' there.
        If pnlVIEWBOARD.Height - pnt.Y <= 15 Then
            'スクロール操作タイマー処理(下)
            If vsbFLP.Maximum >= vsbFLP.Value + 60 Then
                vsbFLP.Value += 60
            Else
                vsbFLP.Value = vsbFLP.Maximum
                Timer1.Enabled = False
            End If

        ElseIf pnlVIEWBOARD.Height - pnt.Y <= 30 Then
            'スクロール操作タイマー処理(下)
            If vsbFLP.Maximum >= vsbFLP.Value + 35 Then
                vsbFLP.Value += 35
            Else
                vsbFLP.Value = vsbFLP.Maximum
                Timer1.Enabled = False
            End If

        ElseIf pnlVIEWBOARD.Height - pnt.Y <= 60 Then
            'スクロール操作タイマー処理(下)
            If vsbFLP.Maximum >= vsbFLP.Value + 20 Then
                vsbFLP.Value += 20
            Else
                vsbFLP.Value = vsbFLP.Maximum
                Timer1.Enabled = False
            End If
        End If

    End Sub

    Private Sub PCL_MouseUp(Optional sender As Object = Nothing, Optional e As MouseEventArgs = Nothing)

        ' An album merge needs both a click point and a drag point, meaning PCL_MouseMove saw a
        ' drag of 15 pixels or more.
        If DisplayType = xbFindType.Album AndAlso Not (ViewBoardClickedPoint.X = -1 OrElse ViewBoardClickedPoint.Y = -1) AndAlso
            Not (ViewBoardDraggedPoint.X = -1 OrElse ViewBoardDraggedPoint.Y = -1) Then

            Dim draggedIndex As Integer = ViewBoardClickedIndex
            ' The drop target is hit-tested at the last dragged point, not at the release
            ' position.
            Dim dropIndex As Integer = GetClickablePictureIndex(hasBmpRect, New MouseEventArgs(MouseButtons.Left, 1, ViewBoardDraggedPoint.X, ViewBoardDraggedPoint.Y, 0))
            ' Dropping onto empty space or onto the dragged album itself does nothing.
            If dropIndex <> -1 AndAlso draggedIndex <> dropIndex Then

                ' Drag state is cleared and the board repainted before the dialog, so the
                ' confirmation shows a board without drag marks.
                ViewBoardClickedPoint.X = -1
                ViewBoardClickedPoint.Y = -1
                ViewBoardDraggedPoint.X = -1
                ViewBoardDraggedPoint.Y = -1

                pnlVIEWBOARD.Refresh()


                Dim ix As Integer
                Dim drAlbumPath As String
                Dim dsAlbumPath As String
                Dim drAlbumID As String
                Dim dsAlbumID As String
                Dim drAlbumName As String
                Dim dsAlbumName As String

                drAlbumName = dsCurrentBmp.Item(draggedIndex).FileInfo.AlbumName
                dsAlbumName = dsCurrentBmp.Item(dropIndex).FileInfo.AlbumName

                ' Album folders are built as the library folder plus "/" plus the AlbumId.
                drAlbumPath = Me.CurrentProjectLibraryFolder + "/" + dsCurrentBmp.Item(draggedIndex).FileInfo.AlbumId
                dsAlbumPath = Me.CurrentProjectLibraryFolder + "/" + dsCurrentBmp.Item(dropIndex).FileInfo.AlbumId

                drAlbumID = dsCurrentBmp.Item(draggedIndex).FileInfo.AlbumId
                dsAlbumID = dsCurrentBmp.Item(dropIndex).FileInfo.AlbumId
                ' The confirmation defaults to Cancel, so pressing Enter does not merge by
                ' accident.
                If MsgBox("次のアルバムを統合します。よろしいですか？" + vbCrLf + vbCrLf + "転送元：【" + drAlbumName + "】" + vbCrLf + "転送先：【" + dsAlbumName + "】" + vbCrLf + vbCrLf +
                          "※ファイル名が重なった場合は自動でリネームされます", vbOKCancel + vbDefaultButton2) = vbOK Then

                    Me.Cursor = Cursors.WaitCursor
                    ' The form is disabled and Processing set while files move, and both are
                    ' restored at the end.
                    Me.Enabled = False

                    Processing = True
                    'Initializeを行う場合、カーソルは文章上にあってはならない
                    MiniSlideViewDispose()

                    MoveFileInfoOnAlbumToAlbum(drAlbumPath, dsAlbumPath, True)

                    ' The source album is dropped from AlbumList only if its Count is zero or less
                    ' after the move, and only the first match is removed.
                    If Me.AlbumList.Count <> 0 Then
                        '要素を削除する。

                        'Listの再読み込みを行う場合、下記の動作は必要ないので削除
                        For ix = 0 To Me.AlbumList.Count - 1
                            'データが一致した位置にあるデータを削除する
                            If AlbumList.Item(ix).DirectoryName = drAlbumID Then
                                If AlbumList.Item(ix).Count <= 0 Then
                                    Dim Item As AlbumInfo = AlbumList.Item(ix)
                                    AlbumList.Remove(Item)
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    '↓ItemCountを参考にしているが、滑らかさ向上に伴い使用できなくなったため
                    '使用しない可能性がある。
                    'Listの再読み込みは行わないため


                    '選択項目の削除を行う
                    SelectedItem.Clear()
                    ' The selection is reset before selecting the merged album's entry on its own.
                    SelectedItemCount = 0

                    For ix = 0 To dsCurrentBmp.Count - 1
                        Me.dsCurrentBmp.Item(ix).Checked = False
                    Next
                    For ix = 0 To Me.lsvMAIN.Items.Count - 1
                        Me.lsvMAIN.Items(ix).Checked = False
                        Me.lsvMAIN.Items(ix).Selected = False
                    Next

                    ' The first picture whose AlbumId is the source album gets checked, along with
                    ' its list item matched by DimIndex; if none matches, SelectedItemCount stays
                    ' 0.
                    For ix = 0 To dsCurrentBmp.Count - 1
                        If dsCurrentBmp(ix).FileInfo.AlbumId = drAlbumID Then
                            Me.SelectedItem.Add(ix, dsCurrentBmp.Item(ix).FileInfo)
                            SelectedItemCount = 1

                            'Listの要素選択状態を変更する
                            'Redrawを行う場合に利用出来る
                            Me.dsCurrentBmp.Item(ix).Checked = True

                            'サムネイルWindowの場合、ListViewのSelect状態は下記処理で行う
                            For idx = 0 To lsvMAIN.Items.Count - 1
                                If CType(lsvMAIN.Items(idx), csListViewItem).DimIndex = ix Then
                                    Me.lsvMAIN.Items(idx).Checked = True
                                    Me.lsvMAIN.Items(idx).Selected = True
                                    Exit For
                                End If
                            Next

                            Exit For
                        End If
                    Next
                    ' The source album's entry, now the only selection, is passed to
                    ' DeleteSelectedItemDim, and the state and scroll position are then saved and
                    ' reset.
                    DeleteSelectedItemDim(False)
                    SaveState(DisplayType, Nothing)
                    ScrollValueSet()

                    pnlVIEWBOARD.Refresh()

                    Processing = False

                    Me.Activate()
                    Me.Enabled = True
                    Me.Cursor = Cursors.Default
                End If


            End If
        End If

        ' Finishes a rubber-band selection made in PCL_MouseMove, using the same normalized
        ' rectangle.
        If MultiSelectDragAction Then
            If Not (ViewBoardClickedPoint.X = -1 OrElse ViewBoardClickedPoint.Y = -1) AndAlso
                    Not (ViewBoardDraggedPoint.X = -1 OrElse ViewBoardDraggedPoint.Y = -1) Then

                'mouse down による選択箇所と、mouse up による選択解除を行う必要性がある。
                '選択解除を行う為には下記の処理を行考する。
                '   BmpRectListをREviewBoard上に描画時にデータ作成をHashtableで行う。
                '   このHashtableはmouseEventArgsの座標に存在するBmpRectにのみ有効な矩形情報を有し、
                '   該当の座標に無い場合はnothingを格納する。
                '   Itemの選択状態にて初期化を行う。

                '選択開始位置と終了位置からRectangleを作成
                Dim wx, wy, ww, wh As Integer
                wx = Math.Min(ViewBoardClickedPoint.X, ViewBoardDraggedPoint.X)
                wy = Math.Min(ViewBoardClickedPoint.Y, ViewBoardDraggedPoint.Y)
                ww = Math.Max(ViewBoardClickedPoint.X, ViewBoardDraggedPoint.X) - wx
                wh = Math.Max(ViewBoardClickedPoint.Y, ViewBoardDraggedPoint.Y) - wy
                Dim rect As New Rectangle(wx, wy, ww, wh)

                'LargeIcon表示の場合は、作成した矩形以内に存在するBmpRectListのLocationとSizeの取得を行う
                For Each kd In Me.hasBmpRect.Keys
                    Dim dr As Rectangle = Nothing
                    If kd Is Nothing Then
                    Else
                        dr = CType(kd, Rectangle)
                    End If

                    ' The overlap test includes the edges, so touching counts: band (20,80,30,20)
                    ' and picture (45,95,10,10) pass because 20<=55, 80<=105, 45<=50 and 95<=100.
                    If rect.X <= (dr.X + dr.Width) AndAlso rect.Y <= (dr.Y + dr.Height) AndAlso
                            dr.X <= (rect.X + rect.Width) AndAlso dr.X <= (rect.X + rect.Width) AndAlso
                            dr.Y <= (rect.Y + rect.Height) AndAlso dr.Y <= (rect.Y + rect.Height) Then


                        Dim index As Integer = CInt(Me.hasBmpRect.Item(dr))

                        FileSelect(index, True)

                        ' In list styles, items are found by FolderPath plus "/" plus FileName,
                        ' and their Selected state is set from the picture's Checked flag.
                        If Me.UseViewMode_Win_Detail OrElse Me.UseViewMode_Win_Tile Then
                            ' In the list views, items are keyed by FolderPath plus "/" plus
                            ' FileName, and their Selected state mirrors the picture's Checked
                            ' flag.
                            lsvMAIN.Items(Me.dsCurrentBmp(index).FolderPath + "/" + Me.dsCurrentBmp(index).FileName).Selected = Me.dsCurrentBmp(index).Checked
                        End If
                    End If
                Next
            End If
            ' The flag is cleared even when no drag point was recorded, so the next release starts
            ' clean.
            Me.MultiSelectDragAction = False
        End If

        ' Click state is reset and auto-scroll stopped on every release, whether or not a drag
        ' took place.
        ViewBoardClickedIndex = -1
        ViewBoardClickedPoint.X = -1
        ViewBoardClickedPoint.Y = -1
        Timer1.Enabled = False

        ' In Album view, drag highlights are cleared so nothing stays lit after the release.
        If DisplayType = xbFindType.Album Then

            If Not IsNothing(dsCurrentBmp) Then
                'MouseMove時にHighlighting処理を実行
                For ix As Integer = 0 To dsCurrentBmp.Count - 1
                    '全イメージの強調を解除する
                    dsCurrentBmp.Item(ix).HighLight = False
                Next
            End If
        End If

        pnlVIEWBOARD.Refresh()
    End Sub

End Class
