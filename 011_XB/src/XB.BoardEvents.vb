' Event handlers for the form's thumbnail board (pnlVIEWBOARD) and its picture viewer: hover
' pop-up slide views, wheel zoom and scrolling, painting, scrollbar layout, drag-and-drop import,
' viewer navigation and the toolbar "parent" button. Painting hands every display setting to a
' lazily created clsViewBoardControl (CurrentVC), which draws the board and returns the thumbnail
' hit rectangles in hasBmpRect. The hover timer uses those rectangles to find the thumbnail under
' the cursor. SetScrollBar sets vsbFLP's Maximum and stores a per-row step in its Tag, which
' vsbFLP_Scroll reads for page clicks. Resize and the size trackbar rebuild the scrollbar and then
' restore the scroll position.
Imports csCore
Imports csCore.Lib.Arc
Imports csCore.Lib.Images
Imports csCore.Lib.Anime
Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "イベント"

#Region "SlideView"

#Region "Method"

    ''' <summary>
    ''' Shows a pop-up slide view for the album or tag thumbnail under the cursor. It is driven by
    ''' the hover handler, which arms timVBHold.
    ''' </summary>
    Private Sub timVBHold_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timVBHold.Tick
        If MiniSlideViewUse = False Then Exit Sub
        ' The timer is one-shot. Each tick stops it, and only another MouseHover on the board
        ' starts it again.
        timVBHold.Enabled = False
        ' The elapsed time since mt is computed in seconds with floating division, so 999 ms gives
        ' 0.999 and nothing is shown, while 1000 ms or more passes.
        If Processing = False AndAlso (System.Environment.TickCount - mt) / 1000 >= 1 Then
            Try
                ' No pop-up is created while any of the form's context menus is open. A pop-up
                ' already showing is removed instead.
                If isContextVisible() Then
                    'メニューが表示されている場合
                    MiniSlideViewDispose()
                    Exit Sub
                End If
                If DisplayType = xbFindType.Album OrElse DisplayType = xbFindType.Tag Then
                    ' The cursor is converted to board coordinates because hasBmpRect holds
                    ' rectangles in the panel's client space.
                    Dim nowPoint As Point = pnlVIEWBOARD.PointToClient(Cursor.Position)
                    ' A synthetic one-click left-button MouseEventArgs at the cursor position is
                    ' hit-tested against the rectangles from the last Paint. -1 means no thumbnail
                    ' is under the cursor.
                    Dim index As Integer = ImageModules.GetClickablePictureIndex(hasBmpRect, New MouseEventArgs(MouseButtons.Left, 1, nowPoint.X, nowPoint.Y, 0))
                    If index <> -1 Then
                        nl = New csCore.Forms.csPanel()
                        nl.ContextMenuStrip = New ContextMenuStrip
                        nl.Text = "test"
                        ' The panel is placed 2 px up and left of the cursor, so it opens under
                        ' the pointer. For example, a cursor at (100, 50) puts the panel at (98,
                        ' 48). The panel is a square whose side is MiniSlideViewSize.
                        nl.Location = New Point(nowPoint.X - 2, nowPoint.Y - 2)
                        nl.Size = New Size(MiniSlideViewSize, MiniSlideViewSize)
                        sa = New csCore.Lib.Anime.ScreenAnimate(nl)
                        sa.InitialSettings()
                        sa.isKeyClosing = False
                        sa.BackColor = MiniSlideViewBackColor
                        sa.AnimateType = CType(99, csCore.Lib.Anime.ScreenAnimate.AnimateTypeInfo)
                        sa.HoldTime = MiniSlideViewTime
                        ' The image source depends on the listing. An album reads the folder named
                        ' by the thumbnail's AlbumId under the library folder. A tag runs a search
                        ' and adds each file it finds.
                        Select Case DisplayType
                            Case xbFindType.Album
                                sa.SetFolderFiles(CurrentProjectLibraryFolder & "/" & dsCurrentBmp(index).FileInfo.AlbumId)
                            Case xbFindType.Tag
                                Dim criterias() As csCore.dsMACriteria = Nothing
                                ' The search uses a single criterion: tag equals the AlbumName
                                ' stored on the clicked thumbnail.
                                ReDim criterias(0)
                                criterias(0).TypeName = "tag"
                                criterias(0).Mark = "="
                                criterias(0).Value = dsCurrentBmp(index).FileInfo.AlbumName
                                Dim findFileLists() As csCore.csFileInfo = Nothing
                                Dim findOption As csCore.UserOptionInfo = Nothing
                                Dim ret As Boolean = FindFileForThumbnail(xbFindType.Tag, criterias, findOption, False, findFileLists, False)
                                ' If the search fails, the handler leaves before the panel is
                                ' added to the board and before the board gets focus back.
                                If ret Then
                                    For Each fInfo As csFileInfo In findFileLists
                                        sa.Add(fInfo.FolderPath & "/" & fInfo.FileName)
                                    Next
                                Else : Exit Sub
                                End If
                        End Select
                        ' Animation starts before the panel joins pnlVIEWBOARD.Controls, so it is
                        ' set up fully when it first appears.
                        sa.AnimateStart()
                        pnlVIEWBOARD.Controls.Add(nl)
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
        ' Focus goes back to the board after a normal tick, so keyboard and wheel input keep
        ' reaching pnlVIEWBOARD and not the pop-up.
        pnlVIEWBOARD.Select()
    End Sub

    ''' <summary>
    ''' Returns True when any of the eight context menus is visible. The hover timer uses this so a
    ''' pop-up never opens over a menu.
    ''' </summary>
    Private Function isContextVisible() As Boolean
        If ctmPICTURE.Visible OrElse _
             ctmMENU.Visible OrElse _
             ctmFOLDER.Visible OrElse _
             ctmLIBRARY.Visible OrElse _
             ctmALBUM.Visible OrElse _
             ctmTAG.Visible OrElse _
             ctmTRUSH.Visible OrElse _
             ctmMINIALBUM.Visible Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Hovering arms the pop-up timer only in album and tag listings.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlVIEWBOARD.MouseHover
        If DisplayType = xbFindType.Album OrElse DisplayType = xbFindType.Tag Then
            ' Turning the timer off and back on restarts its one-second countdown from this hover,
            ' instead of continuing an earlier count.
            timVBHold.Enabled = False
            timVBHold.Interval = 1000
            timVBHold.Enabled = True
        End If
    End Sub

    Private Sub pnlVIEWBOARD_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEWBOARD.MouseUp
        PCL_MouseUp(sender, e)
    End Sub

    ''' <summary>
    ''' Only left-button double-clicks reach PCL_MouseDoubleClick. Other buttons are ignored.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEWBOARD.MouseDoubleClick
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        PCL_MouseDoubleClick(sender, e)
    End Sub

    Private Sub Form_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub

    ''' <summary>
    ''' Any wheel movement first removes the pop-up slide view. While the picture viewer is shown,
    ''' the board does nothing further with the wheel.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEWBOARD.MouseWheel
        MiniSlideViewDispose()
        If PictureView.Visible Then
            'ピクチャービュー表示中にはFormのマウスWheelを呼び出さない
            Exit Sub
        End If
        'CTRL
        If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
            ' Ctrl plus the wheel zooms. The sign of Delta picks the direction, so +120 calls
            ' ZoomUp, -120 calls ZoomDown, and 0 does nothing. Ctrl is checked before Shift, so it
            ' wins when both keys are held.
            Select Case Math.Sign(e.Delta)
                Case 1
                    ZoomUp()
                Case -1
                    ZoomDown()
                Case Else
                    Exit Sub
            End Select
            Exit Sub
        End If
        'SHIFT
        If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
            ' Shift plus the wheel moves to the parent level in either wheel direction.
            MoveParent()
            Exit Sub
        End If
        'MODE
        Select Case Math.Sign(e.Delta)
            Case 1
                WheelLineUp()
            Case -1
                WheelLineDown()
        End Select
    End Sub

    ''' <summary>
    ''' Paint stops the refresh timer on entry and decides at the end whether to start it again.
    ''' Nothing is drawn in Searcher mode.
    ''' </summary>
    Private Sub pnlVIEWBOARD_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlVIEWBOARD.Paint
        timRefresh2.Enabled = False
        If WindowMode = xbWindowMode.SEARCHER Then Exit Sub
        If IsNothing(CurrentViewBoardBitmap) Then
        Else
            ' The scaled background is cached in CurrentBackGroundBitmap and rebuilt only when it
            ' is Nothing. Resize clears it, so the next paint rescales CurrentViewBoardBitmap to
            ' the panel's new size with bicubic interpolation.
            If IsNothing(CurrentBackGroundBitmap) = True Then
                ImageClose(CurrentBackGroundBitmap)
                CurrentBackGroundBitmap = New System.Drawing.Bitmap(pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)
                Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(CurrentBackGroundBitmap)
                gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                gr.DrawImage(CurrentViewBoardBitmap, 0, 0, pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)
                gr.Dispose()
            End If
            e.Graphics.DrawImage(CurrentBackGroundBitmap, 0, 0, CurrentBackGroundBitmap.Width, CurrentBackGroundBitmap.Height)
        End If
        'アルバム配列作成
        If IsNothing(dsCurrentBmp) = False Then
            ' CurrentVC is created on first use. Every display setting is then copied into it on
            ' each paint, so a change to any form setting takes effect at the next repaint without
            ' further wiring.
            If IsNothing(CurrentVC) Then
                CurrentVC = New csCore.clsViewBoardControl
            End If
            CurrentVC.CurrentBmp = dsCurrentBmp
            CurrentVC.pnlViewBoard = pnlVIEWBOARD
            CurrentVC.vsbFLP = vsbFLP
            CurrentVC.ViewBoardPaintCourseOption = CurrentViewBoardPaintCourseOption
            CurrentVC.ViewBoardPaddingLeft = CurrentViewBoardPaddingLeft
            CurrentVC.ViewBoardPaddingTop = CurrentViewBoardPaddingTop
            CurrentVC.ViewBoardPaddingRight = CurrentViewBoardPaddingRight
            CurrentVC.ViewBoardPaddingBottom = CurrentViewBoardPaddingBottom
            CurrentVC.PCLSize = CurrentPclSize
            CurrentVC.PCLPadding = CurrentPCLPadding
            CurrentVC.PCLMargin = CurrentPCLMargin
            CurrentVC.PCLBackColor = CurrentPCLBackColor
            CurrentVC.PCLBackColorOpacityOption = CurrentPCLBackColorOpacityOption
            CurrentVC.PCLBackColorOpacityValue = CurrentPCLBackColorOpacityValue
            CurrentVC.PCLBorderColorOption = CurrentPCLBorderColorOption
            CurrentVC.PCLBorderColor = CurrentPCLBorderColor
            CurrentVC.PCLSelectBackColor = CurrentPCLSelectBackColor
            CurrentVC.PCLHighLightColor = CurrentPCLHighLightColor
            CurrentVC.PCLImageBorderColorOption = CurrentPCLImageBorderColorOption
            CurrentVC.PCLImageBorderColor = CurrentPCLImageBorderColor
            CurrentVC.PCLDrawShadowOption = CurrentPCLDrawShadowOption
            CurrentVC.PCLDrawShadowDepth = CurrentPCLDrawShadowDepth
            CurrentVC.PCLDrawEllipseOption = CurrentPCLDrawEllipseOption
            CurrentVC.DisplayObjectName = CurrentDisplayObjectName
            CurrentVC.DisplayImageFileName = CurrentDisplayImageFileName
            CurrentVC.DisplayImageSize = CurrentDisplayImageSize
            CurrentVC.DisplayImageTagInfo = CurrentDisplayImageTagInfo
            CurrentVC.DisplayImagePriority = CurrentDisplayImagePriority
            CurrentVC.DisplayType = DisplayType
            CurrentVC.ThumbnailTextBackColor = CurrentThumbnailTextBackColor
            CurrentVC.ThumbnailTextForeColor = CurrentThumbnailTextForeColor
            CurrentVC.ThumbnailSize = CurrentProjectThumbnailSize
            CurrentVC.TargetBorderColor = CurrentTargetBorderColor
            CurrentVC.ASync = LoadAsync
            ' The last-displayed-file marker is passed only for album file listings. Other
            ' listings get it turned off with an empty path.
            If DisplayType = xbFindType.AlbumFile Then
                CurrentVC.DispLastFileMark = DispLastFileMark
                CurrentVC.LastDispFilePath = LastDispFilePath
            Else
                CurrentVC.DispLastFileMark = False
                CurrentVC.LastDispFilePath = ""
            End If
            CurrentVC.ViewScrollDirection = CurrentViewScrollDirection
            CurrentVC.isThumbBitmapMemory = isThumbnailBitmapMemory
            CurrentVC.TargetIndex = TargetIndex
            CurrentVC.LicenseMode = LicenseMode
            CurrentVC.DraggedIndex = ViewBoardClickedIndex
            CurrentVC.DraggedPoint = ViewBoardDraggedPoint
            CurrentVC.hasBmpRect = hasBmpRect
            CurrentVC.ImageSourceOption = CurrentViewBoardImageSourceOption
            CurrentVC.IconsThumbnailPicture = IconsThumbnailPicture
            CurrentVC.IconsLinkPicture = IconsLinkPicture
            CurrentVC.IconsOriginalPicture = IconsOriginalPicture
            CurrentVC.IconsHidePicture = IconsHidePicture
            ' The current PaintEventArgs is handed over, so CurrentVC draws straight onto this
            ' paint's Graphics, starting from PaintIndex.
            CurrentVC.e = e
            CurrentVC.Paint(PaintIndex)
            ' The hit rectangles computed during drawing are read back. The hover timer and the
            ' click handlers rely on them matching what is on screen.
            hasBmpRect = CurrentVC.hasBmpRect
        End If
        ' With the no_all thumbnail memory option, while CurrentVC reports images still loading,
        ' the refresh timer is re-armed with a longer interval each time: 500, then 1000, then
        ' 1500 ms and so on. Once loading ends, the interval drops back to 500 and the timer stays
        ' off.
        If isThumbnailBitmapMemory = xbThumbnailBitmapMemory.no_all Then
            If CurrentVC.isLoadImageProc Then
                timRefresh2.Interval = timRefresh2.Interval + 500
                timRefresh2.Enabled = True
            Else
                timRefresh2.Enabled = False
                timRefresh2.Interval = 500
            End If
        Else
            timRefresh2.Enabled = False
            timRefresh2.Interval = 500
        End If
    End Sub

    ''' <summary>
    ''' In Library mode, each tick repaints synchronously through Refresh (which runs Paint) and
    ''' then turns the timer back on. The timer therefore keeps ticking at whatever interval Paint
    ''' last set. In other modes it stops after one tick.
    ''' </summary>
    Private Sub timRefresh2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timRefresh2.Tick
        timRefresh2.Enabled = False
        If DisplayMode = xbDisplayMode.Library Then
            pnlVIEWBOARD.Refresh()
            timRefresh2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lays out the scrollbar for the current listing. A non-zero count sizes the layout for that
    ''' many items; a count of 0 uses dsCurrentBmp.Count. In Viewer mode the work goes to
    ''' PreviewView1 instead.
    ''' </summary>
    Private Sub SetScrollBar(Optional ByVal count As Integer = 0, Optional ByVal FindType As xbFindType = xbFindType.None)
        If IsNothing(CurrentVC) Then
            CurrentVC = New csCore.clsViewBoardControl
        End If
        Select Case DisplayMode
            Case xbDisplayMode.Library
                CurrentVC.CurrentBmp = dsCurrentBmp
                CurrentVC.pnlViewBoard = pnlVIEWBOARD
                CurrentVC.vsbFLP = vsbFLP
                CurrentVC.ViewBoardPaintCourseOption = CurrentViewBoardPaintCourseOption
                CurrentVC.ViewBoardPaddingLeft = CurrentViewBoardPaddingLeft
                CurrentVC.ViewBoardPaddingTop = CurrentViewBoardPaddingTop
                CurrentVC.ViewBoardPaddingRight = CurrentViewBoardPaddingRight
                CurrentVC.ViewBoardPaddingBottom = CurrentViewBoardPaddingBottom
                CurrentVC.PCLSize = CurrentPclSize
                CurrentVC.PCLPadding = CurrentPCLPadding
                CurrentVC.PCLMargin = CurrentPCLMargin
                CurrentVC.PCLBackColor = CurrentPCLBackColor
                CurrentVC.PCLBackColorOpacityOption = CurrentPCLBackColorOpacityOption
                CurrentVC.PCLBackColorOpacityValue = CurrentPCLBackColorOpacityValue
                CurrentVC.PCLBorderColor = CurrentPCLBorderColor
                CurrentVC.PCLBorderColorOption = CurrentPCLBorderColorOption
                CurrentVC.PCLSelectBackColor = CurrentPCLSelectBackColor
                CurrentVC.PCLHighLightColor = CurrentPCLHighLightColor
                CurrentVC.PCLImageBorderColor = CurrentPCLImageBorderColor
                CurrentVC.PCLImageBorderColorOption = CurrentPCLImageBorderColorOption
                CurrentVC.PCLDrawShadowOption = CurrentPCLDrawShadowOption
                CurrentVC.PCLDrawShadowDepth = CurrentPCLDrawShadowDepth
                CurrentVC.ViewScrollDirection = CurrentViewScrollDirection
                Dim DrawInfo As PaintInfo
                ' When count is 0 and dsCurrentBmp is Nothing, the method exits and leaves the
                ' scrollbar as it was.
                If count <> 0 Then
                    DrawInfo = CurrentVC.GetPaintFullArea(count, 0)
                Else
                    If IsNothing(dsCurrentBmp) Then Exit Sub
                    DrawInfo = CurrentVC.GetPaintFullArea(dsCurrentBmp.Count, 0)
                End If
                ' The computed layout is kept in NowPaintInfo for other code. The scroll position
                ' is always reset to 0 here, so callers that want to keep it must save and restore
                ' it.
                NowPaintInfo = DrawInfo
                vsbFLP.Value = 0 'ScrollBar領域初期化
                ' The scrollbar appears only when the content is taller than the panel. For
                ' example, a full height of 2000 on a 500 px panel gives Maximum 1500. With 10
                ' rows, 3 of them per page, Tag becomes Fix(1500 / 7) = 214 pixels per row step.
                ' When the row difference is 0, the whole Maximum becomes the step.
                If DrawInfo.FullArea.Height > pnlVIEWBOARD.Height Then
                    Dim ma As Integer = 0
                    ma += DrawInfo.FullArea.Height - pnlVIEWBOARD.Height
                    vsbFLP.Maximum = ma
                    If DrawInfo.FullRowCount - DrawInfo.PageRowCount <> 0 Then
                        vsbFLP.Tag = Fix(vsbFLP.Maximum / (DrawInfo.FullRowCount - DrawInfo.PageRowCount))
                    Else
                        vsbFLP.Tag = Fix(vsbFLP.Maximum)
                    End If
                    ' LargeChange and SmallChange are 1, so the highest reachable Value equals
                    ' Maximum. Page clicks use the Tag step in vsbFLP_Scroll instead of
                    ' LargeChange.
                    vsbFLP.LargeChange = 1
                    vsbFLP.SmallChange = 1
                    vsbFLP.Enabled = True
                    vsbFLP.Location = New Point(pnlVIEWBOARD.Width - vsbFLP.Width, 0)
                    vsbFLP.Visible = True
                Else
                    vsbFLP.Maximum = 0 'ScrollBar最大値
                    vsbFLP.Enabled = False
                    vsbFLP.Visible = False
                End If
            Case xbDisplayMode.Viewer
                Select Case FindType
                    ' Folder-level listings use the viewer's root scrollbar, and file-level
                    ' listings use its thumbnail scrollbar.
                    Case xbFindType.Album, xbFindType.Tag, xbFindType.MiniAlbum
                        PreviewView1.SetRootScrollBar(count, -1)
                    Case xbFindType.AlbumFile, xbFindType.TagFile, xbFindType.MiniAlbumFile
                        PreviewView1.SetThumbnailScrollBar(count, -1)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Page clicks move by the per-row step stored in Tag, clamped to the range 0 to Maximum. With
    ''' Tag 214, a decrement arriving as 500 becomes 286, and one arriving as 99 becomes 0. An
    ''' increment arriving as 1400 with Maximum 1500 is capped at 1500.
    ''' </summary>
    Private Sub vsbFLP_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP.Scroll
        If e.Type = Windows.Forms.ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(vsbFLP.Tag) >= 0 Then
                e.NewValue = e.NewValue - vsbFLP.Tag
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = Windows.Forms.ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(vsbFLP.Tag) <= vsbFLP.Maximum Then
                e.NewValue = e.NewValue + vsbFLP.Tag
            Else
                e.NewValue = vsbFLP.Maximum
            End If
        End If
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Resizing is ignored while events are suppressed or the picture viewer is open. Otherwise it
    ''' drops the cached background and rebuilds the scrollbar for the new size.
    ''' </summary>
    Private Sub pnlVIEWBORAD_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlVIEWBOARD.Resize
        If ExitEvents Then Exit Sub
        If PictureView.Visible Then Exit Sub
        ImageClose(CurrentBackGroundBitmap)
        If IsNothing(dsCurrentBmp) Then
        Else
            ' The scroll position is saved first because SetScrollBar resets it to 0. It is
            ' restored only if it still fits; for example, 800 with a new Maximum of 600 stays at
            ' 0.
            Dim Value_ As Integer = vsbFLP.Value
            CurrentPclSize = ProjectPclSize
            SetScrollBar(, DisplayType)
            If vsbFLP.Maximum = 0 Then
            Else
                If Value_ <= vsbFLP.Maximum Then
                    vsbFLP.Value = Value_
                End If
            End If
            pnlVIEWBOARD.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The trackbar sets the thumbnail size for the project and for the current view. The scrollbar
    ''' is then rebuilt, keeping the position where possible.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ProjectPclSize = TrackBar1.Value
        CurrentPclSize = ProjectPclSize
        Call ScrollValueSet()
        ' This runs after ScrollValueSet, which goes through SetScrollBar and so creates CurrentVC
        ' if it was Nothing. That makes CurrentVC safe to reach here.
        CurrentVC.OldIndexList = New List(Of Integer)
        Dim b As BitmapInfo
        If Not IsNothing(dsCurrentBmp) AndAlso dsCurrentBmp.Count <> 0 Then
            ' Every thumbnail's state is reset to None. The refresh timer is then started so the
            ' board repaints with the new size, and the size is written to the project config
            ' under "PCL Size".
            For Each b In dsCurrentBmp
                b.State = ThumbnailBitmapInfoState.None
            Next
        End If
        timRefresh2.Enabled = True
        CatalogModules.WriteConfig(CurrentProjectPath, "PCL Size", TrackBar1.Value)
        pnlVIEWBOARD.Select()
    End Sub

    ''' <summary>
    ''' Rebuilds the scrollbar and then puts back the old position, clamped to the new Maximum.
    ''' Unlike Resize, a position of 800 with Maximum 600 becomes 600, not 0.
    ''' </summary>
    Private Sub ScrollValueSet()
        Dim val As Integer = vsbFLP.Value
        If IsNothing(dsCurrentBmp) Then
            SetScrollBar(0, DisplayType)
        Else
            SetScrollBar(dsCurrentBmp.Count, DisplayType)
        End If
        If vsbFLP.Maximum >= val Then
            vsbFLP.Value = val
        Else
            vsbFLP.Value = vsbFLP.Maximum
        End If
    End Sub
    ''' <summary>
    ''' File lists and plain text are both accepted as copy drops. Anything else is refused.
    ''' </summary>
    Private Sub pnlVIEWBOARD_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlVIEWBOARD.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Dropped data is stored as a path array in DragDroppedPath, and text is wrapped as a
    ''' one-element array. A 10 ms timer then starts the import, so it runs after this drop event
    ''' has returned.
    ''' </summary>
    Private Sub pnlVIEWBOARD_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlVIEWBOARD.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            DragDroppedPath = e.Data.GetData(DataFormats.FileDrop, False)
        ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
            DragDroppedPath = New String() {e.Data.GetData(DataFormats.Text, False)}
        End If
        timFileDragDropProc.Interval = 10
        timFileDragDropProc.Enabled = True
    End Sub
    ''' <summary>
    ''' The import runs from the timer tick. This handler does not stop timFileDragDropProc itself.
    ''' </summary>
    Private Sub timFileDragDropProc_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timFileDragDropProc.Tick
        Call ExecuteImport()
    End Sub

    ''' <summary>
    ''' A style change is saved to the album only while album files are listed. Single view restores
    ''' the file info pane to its last visibility, and double view hides it.
    ''' </summary>
    Private Sub PictureView_ViewStleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewStyleChanged
        If DisplayType = xbFindType.AlbumFile Then
            SaveAlbumViewStyle(CurrentAlbumDirectoryName)
        End If
        Select Case PictureView.ViewStyle
            Case pvViewStyle.Single
                FileInfoViewDispSet(LastFileInfoViewVisibleType)
            Case pvViewStyle.Double
                FileInfoViewDispSet(xbFileInfoViewVisibleType.Hidden)
        End Select
    End Sub

    ''' <summary>
    ''' Scroll mode changes trigger the same album save, which records the viewer's current view
    ''' settings.
    ''' </summary>
    Private Sub PictureView_ViewScrollModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewScrollModeChanged
        If DisplayType = xbFindType.AlbumFile Then
            SaveAlbumViewStyle(CurrentAlbumDirectoryName)
        End If
    End Sub

    Private Sub PictureView_ViewCourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewCourceChanged
        If DisplayType = xbFindType.AlbumFile Then
            SaveAlbumViewStyle(CurrentAlbumDirectoryName)
        End If
    End Sub

    Private Sub PictureView_ViewThumbnailDispChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewThumbnailDispChanged
        If DisplayType = xbFindType.AlbumFile Then
            SaveAlbumViewStyle(CurrentAlbumDirectoryName)
        End If
    End Sub

    Private Sub PictureView_ViewThumbnailPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewThumbnailPositionChanged
        If DisplayType = xbFindType.AlbumFile Then
            SaveAlbumViewStyle(CurrentAlbumDirectoryName)
        End If
    End Sub

    Private Sub PictureView_ViewBookmarkDispChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewBookmarkDispChanged
        If DisplayType = xbFindType.AlbumFile Then
            SaveAlbumViewStyle(CurrentAlbumDirectoryName)
        End If
    End Sub

    ''' <summary>
    ''' After the viewer steps back, Library mode moves the board's selection to the shown picture.
    ''' The selection is cleared, that item is checked as the only selected item and the target, and
    ''' its file info is loaded. Other modes change nothing.
    ''' </summary>
    Private Sub PictureView_ViewPrev(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewPrev
        If PictureView.Visible = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        SelectedItemReset(False, False)
        Select Case DisplayMode
            Case xbDisplayMode.Library
                TargetIndex = PictureView.Index
                ' PictureView.Index is used directly as an index into dsCurrentBmp, so the viewer
                ' and the board must hold the same item order.
                dsCurrentBmp(PictureView.Index).Checked = True
                SelectedItemCount = 1
                SelectedItem.Add(PictureView.Index, dsCurrentBmp(PictureView.Index).FileInfo)
                LoadDispFileInfo(dsCurrentBmp(PictureView.Index).FileInfo)
                DispTargetInfo()
            Case xbDisplayMode.Catalog
            Case xbDisplayMode.Viewer
            Case xbDisplayMode.Object
            Case xbDisplayMode.ObjectFile
            Case xbDisplayMode.ImageFile
            Case xbDisplayMode.Reference
        End Select
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirrors ViewPrev: after stepping forward, the selection follows the picture now shown in
    ''' Library mode.
    ''' </summary>
    Private Sub PictureView_ViewNext(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewNext
        If PictureView.Visible = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        SelectedItemReset(False, False)
        Select Case DisplayMode
            Case xbDisplayMode.Library
                TargetIndex = PictureView.Index
                dsCurrentBmp(PictureView.Index).Checked = True
                SelectedItemCount = 1
                SelectedItem.Add(PictureView.Index, dsCurrentBmp(PictureView.Index).FileInfo)
                LoadDispFileInfo(dsCurrentBmp(PictureView.Index).FileInfo)
                DispTargetInfo()
            Case xbDisplayMode.Catalog
            Case xbDisplayMode.Viewer
            Case xbDisplayMode.Object
            Case xbDisplayMode.ObjectFile
            Case xbDisplayMode.ImageFile
            Case xbDisplayMode.Reference
        End Select
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PictureView_ViewClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureView.ViewClose
        ClosePictureView()
    End Sub

    ''' <summary>
    ''' Copies the viewer's style, course, thumbnail display, thumbnail position and bookmark
    ''' display into the matching AlbumList entry. An unknown album ID (index -1) is ignored. Only
    ''' the in-memory list is updated here.
    ''' </summary>
    Private Sub SaveAlbumViewStyle(ByVal AlbumID As String)
        Dim AlbumIndex As Integer = ProjectEdit.GetAlbumIndex(AlbumList, AlbumID)
        If AlbumIndex = -1 Then Exit Sub
        Dim ai As AlbumInfo = AlbumList.Item(AlbumIndex)
        ai.ImageViewOption.ViewStyle = PictureView.ViewStyle
        ai.ImageViewOption.ViewCource = PictureView.ViewCource
        ai.ImageViewOption.ViewThumbnailDisp = PictureView.ThumbnailDisp
        ai.ImageViewOption.ViewThumbnailPosition = PictureView.ThumbnailPosition
        ai.ImageViewOption.ViewBookmarkDisp = PictureView.BookmarkDisp
        ' The changed copy is written back into the list, so the update also holds when AlbumInfo
        ' is a structure whose Item getter returns a copy.
        AlbumList.Item(AlbumIndex) = ai
    End Sub

    ''' <summary>
    ''' Goes up one level from a file listing. It drops the saved state for that listing, clears
    ''' DisplayType and simulates a left click on a root node of trvLIBRARY. Node 0 is used for
    ''' albums, 1 for tags, 2 for the trash, 3 for mini albums and 4 for the import before-organize
    ''' step. Other listings do nothing.
    ''' </summary>
    Private Sub tsbLOCATIONMOVE_PARENT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLOCATIONMOVE_PARENT.Click
        If tsbLOCATIONMOVE_PARENT.Enabled = False Then Exit Sub
        Select Case DisplayType
            Case xbFindType.AlbumFile
                DeleteState(xbFindType.AlbumFile)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(0), System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
            Case xbFindType.TagFile
                DeleteState(xbFindType.TagFile)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(1), System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
            Case xbFindType.TRUSH
                DeleteState(xbFindType.TRUSH)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(2), System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
            Case xbFindType.MiniAlbumFile
                DeleteState(xbFindType.MiniAlbumFile)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(3), System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
            Case xbFindType.IMPORT_IMAGEOPTIMIZE
                DeleteState(xbFindType.IMPORT_IMAGEOPTIMIZE) '戻る状態を削除
                ' From the image optimize step of an import, the saved before-organize state is
                ' reloaded and painted before DisplayType is switched back to that step.
                LoadState(xbFindType.IMPORT_BEFOREORGANIZEFILE)
                pnlVIEWBOARD.Refresh() '読み込んだ時点で情報表示が必要なため描画
                DisplayType = xbFindType.IMPORT_BEFOREORGANIZEFILE
            Case xbFindType.IMPORT_BEFOREORGANIZEFILE
                '読み込んだBmpArray情報を全削除
                DeleteState(xbFindType.IMPORT_BEFOREORGANIZEFILE)
                DisplayType = xbFindType.None
                trvLIBRARY_NodeMouseClick(trvLIBRARY, New System.Windows.Forms.TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(4), System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
        End Select

    End Sub

#End Region

#End Region

#End Region

End Class
