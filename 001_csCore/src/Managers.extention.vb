' Lays out and paints a scrolling board of items from CurrentBmp straight onto the Graphics of the
' PaintEventArgs held in e, which the caller must set before calling Paint. Each item is either a
' "file" cell with an image or text placeholder, or a "breaker" band that starts a new row. Paint
' asks GetPaintFullArea for the page's column and row counts, GetPaintStartY and
' GetPaintStartIndex for the first visible row's offset and first item, and GetPaintStartX for
' each row's X. InitialPaintSettings creates the brushes, pens and fonts for one call, and
' DisposePaintSettings frees them on success and in the Catch. In no_all memory mode, Paint loads
' images for the visible range and frees those drawn last time but not this time; MoveScroll moves
' the vertical scroll bar so the item at TargetIndex comes into view.
Imports System.Drawing.Drawing2D
Imports System.Drawing

Partial Public Class clsViewBoardControl

    Public Property Type As String
    ''' <summary>
    ''' Items in display order. The layout functions read each item's Type ("file" or "breaker") and
    ''' SourceBmp size. Paint keeps a scaled copy in ThumbBmp, records the size it was built for in
    ''' ThumbSize, and can close or reload both images.
    ''' </summary>
    Public Property CurrentBmp As List(Of BitmapInfo)
    ''' <summary>
    ''' The board that is drawn on. Its Width and Height bound the layout, and its font name is
    ''' reused for every font Paint creates.
    ''' </summary>
    Public Property pnlViewBoard As System.Windows.Forms.Panel
    ''' <summary>
    ''' Value is the vertical scroll offset in pixels, counted from the board's top the way
    ''' GetPaintStartIndex and GetPaintStartY add up row heights. When Visible, its Width is taken
    ''' off the width available to TopToBottom images.
    ''' </summary>
    Public Property vsbFLP As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' Value is the horizontal scroll offset in pixels, read only when ViewScrollDirection is
    ''' Horizontal.
    ''' </summary>
    Public Property hsbFLP As System.Windows.Forms.HScrollBar
    ''' <summary>
    ''' ViewBoardPaddingTop is where the first row begins. Top and bottom padding reduce the rows
    ''' GetPaintCountY fits, and left and right padding reduce the width TopToBottom images are
    ''' scaled to.
    ''' </summary>
    Public Property ViewBoardPaddingTop As Integer
    Public Property ViewBoardPaddingLeft As Integer
    Public Property ViewBoardPaddingRight As Integer
    Public Property ViewBoardPaddingBottom As Integer
    ''' <summary>
    ''' Picks the cell flow. LeftToRight fills columns from the left, RightToLeft from the right
    ''' edge back, and TopToBottom draws each image at a height scaled to the available panel width
    ''' and centres it.
    ''' </summary>
    Public Property ViewBoardPaintCourseOption As pvViewCource
    ''' <summary>
    ''' Picks which scroll bar's Value the layout functions measure against.
    ''' </summary>
    Public Property ViewScrollDirection As pvViewScrollDirection = pvViewScrollDirection.Vertical
    ''' <summary>
    ''' 画面の表示倍率（初期値は100％：1.00）
    ''' </summary>
    Public Property ZoomRatio As Single = 1.0#
    ''' <summary>
    ''' 最後に表示したファイルのマークを表示する
    ''' </summary>
    Public Property DispLastFileMark As Boolean
    ''' <summary>
    ''' 最後に表示したファイルのパス
    ''' </summary>
    Public Property LastDispFilePath As String
    ''' <summary>
    ''' Side length in pixels of each square cell. Rows and columns step by PCLSize + 2 ×
    ''' PCLPadding; for example 120 + 2 × 5 = 130.
    ''' </summary>
    Public Property PCLSize As Integer
    Public Property PCLSizeWidth As Integer
    Public Property PCLSizeHeight As Integer
    ''' <summary>
    ''' Space in pixels added on each side of a cell. It is counted twice in every row and column
    ''' step.
    ''' </summary>
    Public Property PCLPadding As Integer
    ''' <summary>
    ''' Inset of the image inside its cell in the LeftToRight and RightToLeft layouts. The image is
    ''' fitted to PCLSize − 2 × PCLMargin, so 120 − 2 × 10 = 100.
    ''' </summary>
    Public Property PCLMargin As Integer
    Public Property PCLBackColor As System.Drawing.Color
    ''' <summary>
    ''' "1" draws the cell background through PaintIA so it is partly transparent; any other value
    ''' fills it solidly.
    ''' </summary>
    Public Property PCLBackColorOpacityOption As String
    ''' <summary>
    ''' Opacity in percent for the background when PCLBackColorOpacityOption is "1". It becomes the
    ''' alpha factor Matrix33 as value / 100, so 40 gives 0.4.
    ''' </summary>
    Public Property PCLBackColorOpacityValue As Integer
    ''' <summary>
    ''' "2" draws a PCLBorderColor frame around each cell, including text placeholders.
    ''' </summary>
    Public Property PCLBorderColorOption As String
    Public Property PCLBorderColor As System.Drawing.Color
    ''' <summary>
    ''' Background fill for items whose Checked is True, in place of PCLBackColor.
    ''' </summary>
    Public Property PCLSelectBackColor As System.Drawing.Color
    ''' <summary>
    ''' Filled behind items that are Checked or HighLight, from 2 px above and left of the cell.
    ''' </summary>
    Public Property PCLHighLightColor As System.Drawing.Color
    ''' <summary>
    ''' "2" draws a 1 px PCLImageBorderColor frame around the fitted image rather than the cell.
    ''' </summary>
    Public Property PCLImageBorderColorOption As String
    Public Property PCLImageBorderColor As System.Drawing.Color
    ''' <summary>
    ''' "1" draws a 35% black copy of the image offset by PCLDrawShadowDepth. "2" (a diagonal
    ''' gradient) and "3" (an ellipse under the image) are drawn only when PCLDrawEllipseOption is
    ''' not "0".
    ''' </summary>
    Public Property PCLDrawShadowOption As String
    ''' <summary>
    ''' Pixels that the shadows of options "1" and "2" are moved right and down; the same amount
    ''' widens their rectangles.
    ''' </summary>
    Public Property PCLDrawShadowDepth As Integer
    ''' <summary>
    ''' "0" draws the image as a plain rectangle; any other value clips it to a rounded rectangle
    ''' built by CreateGraphicsPath with a Radius of 16.
    ''' </summary>
    Public Property PCLDrawEllipseOption As String = "0"
    ''' <summary>
    ''' True draws the item's Text in the 40 px band at the bottom of the cell, whatever DisplayType
    ''' is.
    ''' </summary>
    Public Property DisplayObjectName As Boolean = True
    ''' <summary>
    ''' This flag and DisplayImageSize, DisplayImageTagInfo and DisplayImagePriority take effect
    ''' only when DisplayType is AlbumFile, TagFile, QueueFile, KeywordFile or MiniAlbumFile.
    ''' </summary>
    Public Property DisplayImageFileName As Boolean = False
    Public Property DisplayImageSize As Boolean = False
    Public Property DisplayImageTagInfo As Boolean = False
    Public Property DisplayImagePriority As Boolean = False
    ''' <summary>
    ''' True marks items whose StatusFlg is Error with "×" and Complete with "済" near the cell's top
    ''' right.
    ''' </summary>
    Public Property DisplayImageStatusInfo As Boolean = False
    ''' <summary>
    ''' Text is drawn twice: first in ThumbnailTextBackColor moved 1 or 2 px, then in
    ''' ThumbnailTextForeColor, so the back color shows as a shadow.
    ''' </summary>
    Public Property ThumbnailTextBackColor As System.Drawing.Color
    Public Property ThumbnailTextForeColor As System.Drawing.Color
    ''' <summary>
    ''' Color of the 4 px dotted frame drawn around the item at TargetIndex.
    ''' </summary>
    Public Property TargetBorderColor As System.Drawing.Color

    ''' <summary>
    ''' Height of a breaker band in pixels. Layout counts each breaker as this plus PCLPadding, so
    ''' 30 + 5 = 35.
    ''' </summary>
    Private c_ViewBreakerHeight As Integer = 30
    ''' <summary>
    ''' −1 means no drag. Otherwise Paint draws this item's ThumbBmp at DraggedPoint after all
    ''' cells. It does so only when neither coordinate is −1 and the item lies in the visible range.
    ''' </summary>
    Public Property DraggedIndex As Integer = -1
    Public Property DraggedPoint As System.Drawing.Point = New Point(-1, -1)

    ''' <summary>
    ''' Used when SourceBmp is scaled down into ThumbBmp.
    ''' </summary>
    Public Property PictureInterpolationMode As InterpolationMode
    ''' <summary>
    ''' Rebuilt on every Paint. Maps the rectangle of each drawn file cell, including text
    ''' placeholders, to that item's index; breakers are not added.
    ''' </summary>
    Public Property hasBmpRect As System.Collections.Hashtable
    ''' <summary>
    ''' Target of all drawing in Paint; its Graphics is used as is and not disposed here.
    ''' </summary>
    Public Property e As System.Windows.Forms.PaintEventArgs
    ''' <summary>
    ''' yes keeps every image. no_item closes each ThumbBmp after drawing so the next Paint rebuilds
    ''' it. no_all loads images for the visible range and closes those that scrolled out since the
    ''' last Paint.
    ''' </summary>
    Public Property isThumbBitmapMemory As xbThumbnailBitmapMemory = xbThumbnailBitmapMemory.yes
    ''' <summary>
    ''' In no_all mode, chooses which file is loaded for items other than WinFile and WinFolder: the
    ''' thumbnail path, the original path, or either one by size (auto).
    ''' </summary>
    Public Property ImageSourceOption As xbImageSource
    ''' <summary>
    ''' Index of the selected item, −1 for none. MoveScroll returns False at −1, and Paint frames
    ''' this item. Inside Paint, a local of the same name holds the first drawn index instead, so
    ''' the selected item is reached there as Me.TargetIndex.
    ''' </summary>
    Public Property TargetIndex As Integer = -1

    ''' <summary>
    ''' In auto mode, the thumbnail file is used when this is at least PCLSize and the original
    ''' otherwise.
    ''' </summary>
    Public ThumbnailSize As Integer

    ''' <summary>
    ''' Test draws the padding values and each cell's index and rectangle in small blue text.
    ''' </summary>
    Public Property LicenseMode As xbLicenseMode
    ''' <summary>
    ''' Gates the tag, priority, file name and image size text Paint draws.
    ''' </summary>
    Public Property DisplayType As xbFindType = xbFindType.None
    Public Property IconsThumbnailPicture As Bitmap
    ''' <summary>
    ''' Drawn at a cell's top left for WinFile items whose state is Link.
    ''' </summary>
    Public Property IconsLinkPicture As Bitmap
    Public Property IconsOriginalPicture As Bitmap
    ''' <summary>
    ''' Drawn at a cell's top right for hidden items, moved left by its own width.
    ''' </summary>
    Public Property IconsHidePicture As Bitmap

    ''' <summary>
    ''' This and the other Paint-prefixed fields, TargetPen and LastFileFont are created by
    ''' InitialPaintSettings at the start of each Paint and disposed at its end. They hold valid
    ''' objects only while a Paint is running.
    ''' </summary>
    Private PaintBackColorBrush As SolidBrush
    Private PaintSelectBackColorBrush As SolidBrush
    Private PaintHighLightColorBrush As SolidBrush
    Private PaintBorderPen As Pen
    ''' <summary>
    ''' Identity color matrix whose alpha factor is the background opacity; PaintIA carries it to
    ''' DrawImage.
    ''' </summary>
    Private PaintCM As Imaging.ColorMatrix
    Private PaintIA As Imaging.ImageAttributes
    ''' <summary>
    ''' Centres text horizontally, puts it at the bottom of its rectangle or below its point, and
    ''' trims it at a word with an ellipsis.
    ''' </summary>
    Private PaintSF As StringFormat
    Private PaintFont As Font
    Private PaintFontMin As Font
    Private LastFileFont As Font
    Private PaintForeBrush1 As SolidBrush
    Private PaintForeBrush2 As SolidBrush
    Private TargetPen As Pen
    ''' <summary>
    ''' Indices drawn by the previous no_all Paint. When it holds any index, the loading pass skips
    ''' items that already have a SourceBmp, and afterwards it is cut down to the indices whose
    ''' images must be closed.
    ''' </summary>
    Public OldIndexList As List(Of Integer)
    ''' <summary>
    ''' Indices of the file items drawn in the current Paint. It is a new list each time, and in
    ''' no_all mode it becomes OldIndexList.
    ''' </summary>
    Public NewIndexList As List(Of Integer)
    ''' <summary>
    ''' LoadCount counts loads started in the current Paint and CompCount counts LoadComplete events
    ''' received. Both are reset at the start of Paint.
    ''' </summary>
    Private LoadCount As Integer
    Private CompCount As Integer
    ''' <summary>
    ''' Set True in the loading pass for each item it does not skip, meaning a load was attempted in
    ''' this Paint.
    ''' </summary>
    Public isLoadImageProc As Boolean
    ''' <summary>
    ''' Passed through to BitmapInfo.LoadImage for every load Paint starts.
    ''' </summary>
    Public ASync As Boolean


    ''' <summary>
    ''' Returns the PageColumnCount that GetPaintFullArea gives for the whole CurrentBmp list, so
    ''' CurrentBmp must not be Nothing. The layout walks use it as the row step.
    ''' </summary>
    Public Function GetPaintCountX(Optional scrollwidth As Integer = 0) As Integer
        Return GetPaintFullArea(CurrentBmp.Count).PageColumnCount
    End Function

    ''' <summary>
    ''' Counts how many whole rows of PCLSize + 2 × PCLPadding fit in the panel height after top
    ''' padding, bottom padding and one PCLPadding. For example, Height 400, paddings 10 and 10,
    ''' PCLPadding 5 and PCLSize 100 start at 25, then reach 135, 245 and 355; the next step to 465
    ''' exceeds 400, so the result is 3.
    ''' </summary>
    Public Function GetPaintCountY() As Integer
        Dim TotalHeight As Integer = ViewBoardPaddingTop + ViewBoardPaddingBottom + PCLPadding
        Dim TotalRowCount As Integer = 0

        ' The test adds the row that would come next, so a row that would only partly fit is not
        ' counted.
        Do Until TotalHeight + (PCLPadding * 2) + PCLSize > pnlViewBoard.Height
            TotalHeight += (PCLPadding * 2) + PCLSize
            TotalRowCount += 1
        Loop

        Return TotalRowCount
    End Function

    ''' <summary>
    ''' Returns the index of the first item to draw: the first item of the first row whose
    ''' bottom edge reaches the scroll value. A breaker row counts as c_ViewBreakerHeight +
    ''' PCLPadding high; in the horizontal left-to-right row a breaker takes no width. A file row
    ''' counts as PCLSize + 2 × PCLPadding, or in TopToBottom as the
    ''' image's height at the available width plus 2 × PCLPadding. A zero scroll value always
    ''' starts at 0. If no row reaches the scroll value, the function ends with Integer's
    ''' default of 0.
    ''' </summary>
    Public Function GetPaintStartIndex(count As Integer) As Integer
        Dim TargetY As Integer
        Dim TargetX As Integer
        Select Case ViewScrollDirection
            Case pvViewScrollDirection.Vertical
                If vsbFLP.Value = 0 Then
                    Return 0
                End If
                ' The walk steps by ColumnCount, so CurrentBmp(i) is taken as the first item of
                ' each row, and a row's type and height come from that item alone.
                Dim ColumnCount = GetPaintCountX()
                TargetY = ViewBoardPaddingTop
                Select Case ViewBoardPaintCourseOption
                    Case pvViewCource.LeftToRight, pvViewCource.RightToLeft
                        ' TargetY is the bottom edge of the row just added. The first row whose
                        ' bottom reaches vsbFLP.Value is the first row still partly in view.
                        ' GetPaintStartY adds the same heights, so both must change together.
                        For i As Integer = 0 To count - 1 Step ColumnCount
                            Select Case CurrentBmp(i).Type
                                Case "breaker"
                                    TargetY += c_ViewBreakerHeight + PCLPadding
                                    If TargetY >= vsbFLP.Value Then
                                        Return i
                                    End If
                                    i += 1
                                Case "file"
                                    TargetY += (PCLPadding * 2) + PCLSize
                                    If TargetY >= vsbFLP.Value Then
                                        Return i
                                    End If
                            End Select

                        Next
                    Case pvViewCource.TopToBottom
                        For i As Integer = 0 To count - 1 Step ColumnCount
                            Select Case CurrentBmp(i).Type
                                Case "breaker"
                                    TargetY += c_ViewBreakerHeight + PCLPadding
                                    If TargetY >= vsbFLP.Value Then
                                        Return i
                                    End If
                                    i += 1
                                Case "file"
                                    ' Width available to the image: panel width less left and
                                    ' right padding and two PCLPadding, less the scroll bar when
                                    ' it shows. For example 800 − (10 + 10 + 5 + 5) − 17 = 753.
                                    Dim csw As Integer = pnlViewBoard.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight + PCLPadding + PCLPadding)
                                    If (vsbFLP.Visible = True) Then csw -= vsbFLP.Width
                                    Dim parea_size As Size = ImageModules.GetResizeForWidth(CurrentBmp(i).SourceBmp.Size, csw, True, ZoomRatio)
                                    ' A TopToBottom row is as tall as this image scaled to the
                                    ' available width and ZoomRatio, plus padding above and below.
                                    TargetY += PCLPadding * 2 + parea_size.Height
                                    If TargetY >= vsbFLP.Value Then
                                        Return i
                                    End If

                            End Select

                        Next


                End Select

            Case pvViewScrollDirection.Horizontal
                If hsbFLP.Value = 0 Then
                    Return 0
                End If
                TargetX = ViewBoardPaddingLeft
                Select Case ViewBoardPaintCourseOption
                    Case pvViewCource.LeftToRight, pvViewCource.RightToLeft
                        ' Here the walk goes item by item rather than row by row, and each file
                        ' adds one column width to TargetX.
                        For i As Integer = 0 To count - 1
                            Select Case CurrentBmp(i).Type
                                Case "breaker"
                                    ' A breaker takes no width in the row (GetPaintFullArea and
                                    ' GetPaintStartX count files only), so X stays and the item
                                    ' after it is measured as usual.
                                    If TargetX >= hsbFLP.Value Then
                                        Return i
                                    End If
                                Case "file"
                                    TargetX += (PCLPadding * 2) + PCLSize
                                    If TargetX >= hsbFLP.Value Then
                                        Return i
                                    End If
                            End Select

                        Next
                    Case pvViewCource.TopToBottom
                        Dim ColumnCount = GetPaintCountX()
                        For i As Integer = 0 To count - 1 Step ColumnCount
                            Select Case CurrentBmp(i).Type
                                Case "breaker"
                                    TargetY += c_ViewBreakerHeight + PCLPadding
                                    If TargetY >= vsbFLP.Value Then
                                        Return i
                                    End If
                                    i += 1
                                Case "file"
                                    Dim csw As Integer = pnlViewBoard.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight + PCLPadding + PCLPadding)
                                    If (vsbFLP.Visible = True) Then csw -= vsbFLP.Width
                                    Dim parea_size As Size = ImageModules.GetResizeForWidth(CurrentBmp(i).SourceBmp.Size, csw, True, ZoomRatio)
                                    TargetY += PCLPadding * 2 + parea_size.Height
                                    If TargetY >= vsbFLP.Value Then
                                        Return i
                                    End If

                            End Select

                        Next
                End Select

        End Select

    End Function

    ''' <summary>
    ''' Returns the X where a row's drawing starts. For Vertical LeftToRight and TopToBottom this is
    ''' the left padding. For RightToLeft it is the right edge of the last column, because Paint
    ''' moves back a whole cell before each draw: with padding 10, 5 columns, PCLSize 100 and
    ''' PCLPadding 5, 10 + 500 + 50 = 560.
    ''' </summary>
    Public Function GetPaintStartX(count As Integer) As Integer
        If ViewScrollDirection = pvViewScrollDirection.Vertical Then
            Select Case ViewBoardPaintCourseOption
                Case pvViewCource.LeftToRight
                    Return ViewBoardPaddingLeft
                Case pvViewCource.RightToLeft
                    Dim ColumnCount = GetPaintCountX()
                    Return ViewBoardPaddingLeft + (PCLSize * ColumnCount) + ((PCLPadding * 2) * ColumnCount)
                Case pvViewCource.TopToBottom
                    Return ViewBoardPaddingLeft
            End Select
        Else
            Dim ColumnCount = GetPaintCountX()
            ' Horizontal left/right flow: walks columns until one's right edge reaches
            ' hsbFLP.Value, then returns that column's left edge minus the scroll value. With
            ' padding 10, a 110 px column and a value of 250, the edges are 120, 230 and 340, so
            ' the result is 230 − 250 = −20.
            If ViewBoardPaintCourseOption = pvViewCource.LeftToRight OrElse ViewBoardPaintCourseOption = pvViewCource.RightToLeft Then
                If hsbFLP.Value = 0 Then
                    Return ViewBoardPaddingLeft
                End If
                Dim TargetX As Integer = ViewBoardPaddingLeft
                Dim PageY As Integer = 0
                For i As Integer = 0 To count - 1 Step ColumnCount
                    Select Case CurrentBmp(i).Type
                        Case "file"
                            TargetX += (PCLPadding * 2) + PCLSize
                            PageY += 1
                            If TargetX >= hsbFLP.Value Then
                                TargetX -= (PCLPadding * 2) + PCLSize
                                PageY -= 1
                                Return TargetX - hsbFLP.Value
                            End If

                    End Select
                Next
            Else
                ' The remaining Horizontal course measures row heights against vsbFLP.Value as
                ' GetPaintStartY does. As in every branch here, if no row reaches the value, the
                ' function ends and returns Integer's default of 0.
                If vsbFLP.Value = 0 Then
                    Return ViewBoardPaddingTop
                End If
                Dim TargetY As Integer = ViewBoardPaddingTop
                Dim PageY As Integer = 0
                For i As Integer = 0 To count - 1 Step ColumnCount
                    Select Case CurrentBmp(i).Type
                        Case "breaker"
                            TargetY += c_ViewBreakerHeight + PCLPadding
                            PageY += 1
                            If TargetY >= vsbFLP.Value Then                                                      '表示しているタグと、フォルダの高さを考慮
                                TargetY -= (c_ViewBreakerHeight + PCLPadding)
                                PageY -= 1
                                Return TargetY - vsbFLP.Value
                            End If
                            i += 1
                        Case "file"
                            Dim po As Integer = pnlViewBoard.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight + PCLPadding + PCLPadding)
                            If (vsbFLP.Visible = True) Then po -= vsbFLP.Width
                            Dim parea_size As Size = ImageModules.GetResizeForWidth(CurrentBmp(i).SourceBmp.Size, po, True, ZoomRatio)
                            TargetY += PCLPadding * 2 + parea_size.Height
                            PageY += 1
                            If TargetY >= vsbFLP.Value Then                                                      '表示しているタグと、フォルダの高さを考慮
                                TargetY -= (PCLPadding * 2 + parea_size.Height)
                                PageY -= 1
                                Return TargetY - vsbFLP.Value
                            End If

                    End Select
                Next

            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the Y of the first drawn row: the top of the first row whose bottom reaches
    ''' vsbFLP.Value, minus that value, so a partly scrolled row starts above the panel. With
    ''' PaddingTop 10, 110 px rows and a value of 250, the bottoms are 120, 230 and 340, giving 230
    ''' − 250 = −20. GetPaintStartIndex picks that same third row.
    ''' </summary>
    Public Function GetPaintStartY(count As Integer) As Integer
        If ViewScrollDirection = pvViewScrollDirection.Vertical Then
            If ViewBoardPaintCourseOption = pvViewCource.LeftToRight OrElse ViewBoardPaintCourseOption = pvViewCource.RightToLeft Then
                If vsbFLP.Value = 0 Then
                    Return ViewBoardPaddingTop
                End If
                Dim ColumnCount = GetPaintCountX()
                Dim TargetY As Integer = ViewBoardPaddingTop
                Dim PageY As Integer = 0
                For i As Integer = 0 To count - 1 Step ColumnCount
                    Select Case CurrentBmp(i).Type
                        Case "breaker"
                            TargetY += c_ViewBreakerHeight + PCLPadding
                            PageY += 1
                            ' Stepping back by the row just added gives the row's top edge, which
                            ' Paint uses as the first Y.
                            If TargetY >= vsbFLP.Value Then                                                      '表示しているタグと、フォルダの高さを考慮
                                TargetY -= (c_ViewBreakerHeight + PCLPadding)
                                PageY -= 1
                                Return TargetY - vsbFLP.Value
                            End If
                            i += 1
                        Case "file"
                            TargetY += PCLPadding * 2 + PCLSize
                            PageY += 1
                            If TargetY >= vsbFLP.Value Then                                                      '表示しているタグと、フォルダの高さを考慮
                                TargetY -= (PCLPadding * 2 + PCLSize)
                                PageY -= 1
                                Return TargetY - vsbFLP.Value
                            End If


                    End Select
                Next
            Else
                If vsbFLP.Value = 0 Then
                    Return ViewBoardPaddingTop
                End If
                Dim ColumnCount = GetPaintCountX()
                Dim TargetY As Integer = ViewBoardPaddingTop
                Dim PageY As Integer = 0
                For i As Integer = 0 To count - 1 Step ColumnCount
                    Select Case CurrentBmp(i).Type
                        Case "breaker"
                            TargetY += c_ViewBreakerHeight + PCLPadding
                            PageY += 1
                            If TargetY >= vsbFLP.Value Then                                                      '表示しているタグと、フォルダの高さを考慮
                                TargetY -= (c_ViewBreakerHeight + PCLPadding)
                                PageY -= 1
                                Return TargetY - vsbFLP.Value
                            End If
                            i += 1
                        Case "file"
                            ' The TopToBottom row height is found as in GetPaintStartIndex, from
                            ' the same available width and ZoomRatio, so the two stay in step.
                            Dim po As Integer = pnlViewBoard.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight + PCLPadding + PCLPadding)
                            If (vsbFLP.Visible = True) Then po -= vsbFLP.Width
                            Dim parea_size As Size = ImageModules.GetResizeForWidth(CurrentBmp(i).SourceBmp.Size, po, True, ZoomRatio)
                            TargetY += PCLPadding * 2 + parea_size.Height
                            PageY += 1
                            If TargetY >= vsbFLP.Value Then                                                      '表示しているタグと、フォルダの高さを考慮
                                TargetY -= (PCLPadding * 2 + parea_size.Height)
                                PageY -= 1
                                Return TargetY - vsbFLP.Value
                            End If


                    End Select
                Next
            End If
        Else
            ' With horizontal scrolling, rows start at the panel's top edge.
            Return 0

        End If

    End Function

    ''' <summary>
    ''' Chooses one of four area calculations by scroll direction and by whether the flow is
    ''' left/right or TopToBottom, and returns its PaintInfo. Paint reads its PageColumnCount and
    ''' PageRowCount, and MoveScroll reads FullColumnCount and PanelArea.
    ''' </summary>
    Public Function GetPaintFullArea(count As Integer, Optional scrollwidth As Integer = 0) As PaintInfo
        Select Case ViewScrollDirection
            Case pvViewScrollDirection.Vertical
                Select Case ViewBoardPaintCourseOption
                    Case pvViewCource.LeftToRight, pvViewCource.RightToLeft
                        Return GetPaintFullAreaToVerticalForLeftAndRight(count, scrollwidth)
                    Case pvViewCource.TopToBottom
                        Return GetPaintFullAreaToVerticalForUpAndDown(count, scrollwidth)
                End Select


            Case pvViewScrollDirection.Horizontal
                Select Case ViewBoardPaintCourseOption
                    Case pvViewCource.LeftToRight, pvViewCource.RightToLeft
                        Return GetPaintFullAreaToHorizontalForLeftAndRight(count, scrollwidth)
                    Case pvViewCource.TopToBottom
                        Return GetPaintFullAreaToHorizontalForUpAndDown(count, scrollwidth)
                End Select

        End Select


    End Function

    ''' <summary>
    ''' Scrolls so the item at TargetIndex is in view and returns True once its row is found. It
    ''' returns False when no item is selected; with Horizontal scrolling the horizontal handler's
    ''' result is returned.
    ''' </summary>
    Public Function MoveScroll(ByVal pi As PaintInfo, ByVal TopToFit As Boolean) As Boolean

        If TargetIndex = -1 Then
            Return False
        End If
        Select Case ViewScrollDirection
            Case pvViewScrollDirection.Vertical
                Return MoveScrollVertival(pi, TopToFit)

            Case pvViewScrollDirection.Horizontal
                Return MoveScrollHorizontal(pi, TopToFit)

        End Select

    End Function

    ''' <summary>
    ''' Walks rows of pi.FullColumnCount items. previousY is the top of the current row and CurrentY
    ''' its bottom, with every row counted as PCLSize + 2 × PCLPadding. An exception, such as a
    ''' Value outside the scroll bar's range, ends in False.
    ''' </summary>
    Private Function MoveScrollVertival(ByVal pi As PaintInfo, ByVal TopToFit As Boolean) As Boolean
        Try

            Dim previousY As Integer = Me.ViewBoardPaddingTop
            Dim CurrentY As Integer = Me.ViewBoardPaddingTop
            For i As Integer = 0 To Me.CurrentBmp.Count - 1 Step pi.FullColumnCount
                CurrentY += Me.PCLPadding + Me.PCLSize + Me.PCLPadding

                ' The target lies in this row when its index falls between the row's first index
                ' and first index + FullColumnCount − 1.
                If i <= TargetIndex AndAlso TargetIndex <= i + pi.FullColumnCount - 1 Then
                    ' TopToFit brings the row's top into view. If the top is already above the
                    ' visible bottom, the bar moves only when the view starts below the row, or to
                    ' 0 for the first row. Otherwise the row's top becomes the scroll value.
                    If TopToFit Then
                        If previousY + Me.ViewBoardPaddingBottom <= pi.PanelArea.Height + Me.vsbFLP.Value Then
                            If TargetIndex <= pi.FullColumnCount - 1 Then
                                Me.vsbFLP.Value = 0

                            Else

                                '過去のピクチャボックスコントロールと重なる場合は、過去のコントロールを再描画する
                                If Me.vsbFLP.Value > previousY Then
                                    Me.vsbFLP.Value = previousY
                                End If

                            End If

                        Else
                            Me.vsbFLP.Value = previousY

                        End If
                        Return True
                    Else

                        ' Without TopToFit the row's bottom edge is brought into view. With
                        ' PaddingTop 10, 110 px rows and a 400 px panel, the fourth row ends at
                        ' 450, and 450 + bottom padding 10 > 400, so Value becomes 450 − 400 = 50.
                        If CurrentY + Me.ViewBoardPaddingBottom <= pi.PanelArea.Height + Me.vsbFLP.Value Then
                            Return True

                        Else
                            Me.vsbFLP.Value = CurrentY - pi.PanelArea.Height
                            Return True

                        End If

                    End If

                End If
                previousY = CurrentY

            Next
            Return False
        Catch ex As Exception
            Return False

        End Try

    End Function

    Private Function MoveScrollHorizontal(ByVal pi As PaintInfo, ByVal TopToFit As Boolean) As Boolean

    End Function


    ''' <summary>
    ''' Builds every drawing object for one Paint from the current color, opacity and font settings,
    ''' so changes to those properties apply from the next Paint on. Font sizes 12, 9 and 16 are in
    ''' points, the Font constructor's default unit.
    ''' </summary>
    Private Sub InitialPaintSettings()
        PaintBackColorBrush = New SolidBrush(PCLBackColor)
        PaintSelectBackColorBrush = New SolidBrush(PCLSelectBackColor)
        PaintHighLightColorBrush = New SolidBrush(PCLHighLightColor)
        PaintBorderPen = New Pen(PCLBorderColor)

        PaintCM = New Imaging.ColorMatrix()
        PaintCM.Matrix00 = 1
        PaintCM.Matrix11 = 1
        PaintCM.Matrix22 = 1
        ' Only the alpha row is scaled, so colors stay as they are and opacity follows the
        ' percentage: 40 gives 0.4.
        PaintCM.Matrix33 = PCLBackColorOpacityValue / 100
        PaintCM.Matrix44 = 1
        PaintIA = New Imaging.ImageAttributes()
        PaintIA.SetColorMatrix(PaintCM)

        PaintSF = New StringFormat()
        PaintSF.Alignment = StringAlignment.Center
        PaintSF.LineAlignment = StringAlignment.Far

        PaintSF.Trimming = StringTrimming.EllipsisWord

        PaintFont = New Font(pnlViewBoard.Font.Name, 12)
        PaintFontMin = New Font(pnlViewBoard.Font.Name, 9)
        LastFileFont = New Font(pnlViewBoard.Font.Name, 16)

        PaintForeBrush1 = New SolidBrush(ThumbnailTextForeColor)
        PaintForeBrush2 = New SolidBrush(ThumbnailTextBackColor)

        TargetPen = New Pen(TargetBorderColor, 4)
        TargetPen.DashStyle = Drawing2D.DashStyle.Dot

        ' A new list rather than a cleared one, because in no_all mode OldIndexList still refers
        ' to the list from the previous Paint.
        NewIndexList = New List(Of Integer)

    End Sub

    ''' <summary>
    ''' Releases the objects InitialPaintSettings made. It must run only after that call, since it
    ''' disposes each object without a Nothing check.
    ''' </summary>
    Private Sub DisposePaintSettings()
        PaintBackColorBrush.Dispose()
        PaintSelectBackColorBrush.Dispose()
        PaintHighLightColorBrush.Dispose()
        PaintBorderPen.Dispose()
        PaintSF.Dispose()
        PaintFont.Dispose()
        PaintFontMin.Dispose()
        LastFileFont.Dispose()
        PaintForeBrush1.Dispose()
        PaintForeBrush2.Dispose()
        TargetPen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the visible part of CurrentBmp onto e.Graphics, which must be set before the call.
    ''' In no_all mode it first loads images for the visible range. It then draws every visible
    ''' item. Next it draws the dragged thumbnail on top and, in no_item mode, frees thumbnails.
    ''' Finally, in no_all mode, it frees images drawn last time but not this time. Returns
    ''' False when CurrentBmp is Nothing, or when drawing fails and fails again on its retry.
    ''' </summary>
    Public Function Paint(Optional ByVal PaintIndex As Integer = -1) As Boolean
        If IsNothing(CurrentBmp) Then
            Return False
        End If

        ' Create Font and Brushes
        InitialPaintSettings()
        LoadCount = 0
        CompCount = 0

        Dim X, Y, SY, h, w As Integer
        Dim prevrec As Rectangle
        Dim paintarea As Rectangle
        Dim maxRows As Integer
        Dim maxColumns As Integer
        ' This local holds the first item to draw and hides the TargetIndex property for the rest
        ' of Paint.
        Dim TargetIndex As Integer
        Dim C As Integer

        Dim a, b, i As Integer
        Dim LastType As String

        ' The page counts come from GetPaintFullArea, while the first row's Y and first item come
        ' from the scroll position. Paint therefore starts part way through the list when the
        ' board is scrolled.
        Dim pi = GetPaintFullArea(CurrentBmp.Count)
        maxColumns = pi.PageColumnCount
        maxRows = pi.PageRowCount
        Y = GetPaintStartY(CurrentBmp.Count)
        TargetIndex = GetPaintStartIndex(CurrentBmp.Count)
        C = TargetIndex
        hasBmpRect = New Hashtable
        LastType = ""

        ' a, b and i set the column loop. LeftToRight and TopToBottom count 0 up to maxColumns −
        ' 1, and RightToLeft counts down with step −1; with 4 columns that gives 3, 2, 1, 0. In
        ' this method i is that step, not an item index.
        Select Case ViewBoardPaintCourseOption
            Case pvViewCource.LeftToRight
                a = 0
                b = maxColumns - 1
                i = 1

            Case pvViewCource.RightToLeft
                a = maxColumns - 1
                b = 0
                i = -1

            Case pvViewCource.TopToBottom
                a = 0
                b = maxColumns - 1
                i = 1

        End Select

        If LicenseMode = xbLicenseMode.Test Then
            'FullDebugMode
            Dim drawFont1 As Font = New Font(PaintFont.Name, 9, FontStyle.Regular, GraphicsUnit.Pixel)
            e.Graphics.DrawString("L:" & ViewBoardPaddingLeft & ",T:" & ViewBoardPaddingTop & ",R:" & ViewBoardPaddingRight & ",B:" & ViewBoardPaddingBottom,
                              drawFont1, Drawing.Brushes.Blue, New Point())
            drawFont1.Dispose()

        End If
        ' Load PictureBoxes with images
        Try
            isLoadImageProc = False

            C = TargetIndex

            'Loadフラグが指定されている場合
            If isThumbBitmapMemory = xbThumbnailBitmapMemory.no_all Then
                ' The loop runs over maxRows + 2 rows, two more than the page count, with C
                ' running through the same items the drawing pass will visit. With maxRows 3 it
                ' runs SY = 0 to 4.
                For SY = 0 To maxRows + 1
                    For X = a To b Step i
                        ' Make sure there's an image to load
                        If CurrentBmp.Count - 1 < C Then
                            Exit For
                        End If

                        ' Items other than WinFile and WinFolder load from the path
                        ' ImageSourceOption chooses. WinFile and WinFolder items take the Else
                        ' branch, which loads the original file unless their State is 2.
                        If CurrentBmp(C).FileInfo.InfoType <> csFileInfoType.WinFile AndAlso CurrentBmp(C).FileInfo.InfoType <> csFileInfoType.WinFolder Then
                            ' On a repaint, meaning OldIndexList holds indices, an item that
                            ' already has a SourceBmp is not reloaded. On the first no_all Paint
                            ' the list is Nothing or empty, so every item in range is loaded
                            ' again.
                            If Not IsNothing(CurrentBmp(C).SourceBmp) Then
                                If Not IsNothing(OldIndexList) Then
                                    If OldIndexList.Count = 0 Then
                                        '描画したBMPリストが取得できない場合
                                        '何もしない
                                    Else
                                        '再描画の場合
                                        '処理をスキップする
                                        '次のインデックスに移動する
                                        C = C + 1
                                        Continue For
                                    End If
                                End If
                            End If

                            isLoadImageProc = True

                            ' The old images are closed, and ThumbSize −1 makes the drawing pass
                            ' rebuild ThumbBmp from whatever the load produces.
                            ImageModules.ImageClose(CurrentBmp(C).SourceBmp)
                            ImageModules.ImageClose(CurrentBmp(C).ThumbBmp)
                            CurrentBmp(C).ThumbSize = -1

                            Dim fileinfo = CurrentBmp(C).FileInfo
                            Select Case ImageSourceOption
                                Case xbImageSource.thumbnail

                                    ' The thumbnail path is the item's folder path, "/" and file
                                    ' name, with each "library" replaced by "thumb". For example,
                                    ' "D:/library/cats/a.jpg" becomes "D:/thumb/cats/a.jpg". When
                                    ' no such file exists, nothing is loaded and the cell is drawn
                                    ' as a placeholder if SourceBmp is Nothing.
                                    Dim fn As String = Replace(String.Concat(fileinfo.FolderPath, "/", fileinfo.FileName), "library", "thumb")
                                    If IO.File.Exists(fn) Then
                                        LoadCount = LoadCount + 1
                                        ' Joined before LoadImage is called, so a LoadComplete
                                        ' raised by this load reaches Bitmap_LoadComplete.
                                        JoinLoadComplete(CurrentBmp(C))

                                        CurrentBmp(C).LoadImage(fn, C, ASync)

                                    End If

                                Case xbImageSource.original
                                    Dim fn As String = String.Concat(fileinfo.FolderPath, "/", fileinfo.FileName)
                                    If IO.File.Exists(fn) Then
                                        LoadCount = LoadCount + 1
                                        JoinLoadComplete(CurrentBmp(C))

                                        CurrentBmp(C).LoadImage(fn, C, ASync, PCLSize)

                                    End If

                                Case xbImageSource.auto
                                    ' For example, with ThumbnailSize 160 a PCLSize of 120 uses
                                    ' the thumbnail, while a PCLSize of 200 loads the original.
                                    If (ThumbnailSize >= PCLSize) Then
                                        Dim fn As String = Replace(String.Concat(fileinfo.FolderPath, "/", fileinfo.FileName), "library", "thumb")
                                        If IO.File.Exists(fn) Then
                                            LoadCount = LoadCount + 1
                                            JoinLoadComplete(CurrentBmp(C))

                                            CurrentBmp(C).LoadImage(fn, C, ASync)

                                        End If
                                    Else
                                        Dim fn As String = String.Concat(fileinfo.FolderPath, "/", fileinfo.FileName)
                                        If IO.File.Exists(fn) Then
                                            LoadCount = LoadCount + 1
                                            JoinLoadComplete(CurrentBmp(C))

                                            CurrentBmp(C).LoadImage(fn, C, ASync, PCLSize)

                                        End If

                                    End If
                            End Select
                        Else
                            '文字データーと最後の更新されたフォルダーは存在する
                            If Not IsNothing(CurrentBmp(C).SourceBmp) Then
                                If Not IsNothing(OldIndexList) Then
                                    If OldIndexList.Count = 0 Then
                                        '描画したBMPリストが取得できない場合
                                        '何もしない
                                    Else
                                        '再描画の場合
                                        '処理をスキップする
                                        '次のインデックスに移動する
                                        C = C + 1
                                        Continue For
                                    End If
                                End If
                            End If
                            '文字データーと最後の更新されたフォルダーは存在する
                            isLoadImageProc = True

                            '強制読込み以外は

                            If CurrentBmp(C).State <> 2 Then
                                'サムネール画像はクリアする
                                ImageModules.ImageClose(CurrentBmp(C).SourceBmp)
                                ImageModules.ImageClose(CurrentBmp(C).ThumbBmp)
                                CurrentBmp(C).ThumbSize = -1

                                Dim fileinfo = CurrentBmp(C).FileInfo
                                '実物を読込む 
                                Dim fn As String = String.Concat(fileinfo.FolderPath, "/", fileinfo.FileName)
                                If IO.File.Exists(fn) Then
                                    LoadCount = LoadCount + 1
                                    JoinLoadComplete(CurrentBmp(C))

                                    CurrentBmp(C).LoadImage(fn, C, ASync, PCLSize)

                                End If
                            End If

                        End If

                        ' C advances once per slot here, as in the drawing pass, so both passes
                        ' visit the same items.
                        C = C + 1
                    Next

                Next

            End If

            ' Restarting from the first visible item makes the drawing pass cover the range the
            ' loader just filled.
            C = TargetIndex

            For SY = 0 To maxRows + 1
                '位置を算出する
                X = GetPaintStartX(CurrentBmp.Count)

                For col As Integer = a To b Step i
                    If CurrentBmp.Count - 1 < C Then
                        Exit For
                    End If

                    '----------------------------------------------------------
                    ' Make sure you can see the next PictureBox down the page
                    '----------------------------------------------------------
                    Select Case CurrentBmp(C).Type
                        ' A breaker draws a white band the panel's full width and
                        ' c_ViewBreakerHeight tall, with its Text in black at the left, and moves
                        ' Y below it. Consecutive breakers get an extra PCLPadding between them.
                        Case "breaker"

                            If LastType = "breaker" Then
                                Y = Y + PCLPadding
                            End If
                            '表示しているタグと、フォルダの高さを考慮
                            e.Graphics.FillRectangle(New SolidBrush(Color.White), New Rectangle(0, Y, pnlViewBoard.Width, c_ViewBreakerHeight))

                            e.Graphics.DrawString(CurrentBmp(C).Text, pnlViewBoard.Font, New SolidBrush(Color.Black), 0, Y)

                            Y = Y + c_ViewBreakerHeight + PCLPadding

                            ' With step 1, Next turns −1 into 0, so the items after a breaker
                            ' start again at the first column within the same row pass, below the
                            ' band.
                            col = -1 '内部変数colを初期化する 

                        Case "file"

                            ' An item without a SourceBmp is drawn as a placeholder: an optional
                            ' border, and its Text drawn twice 2 px apart so the back color shows
                            ' as a shadow.
                            If IsNothing(CurrentBmp(C).SourceBmp) Then
                                ' The placeholder takes its cell as a picture does below.
                                Select Case ViewBoardPaintCourseOption
                                    ' The placeholder moves X the way an image cell does below, so
                                    ' later columns stay aligned.
                                    Case pvViewCource.LeftToRight
                                        X = X + PCLPadding
                                    Case pvViewCource.RightToLeft
                                        X = X - (PCLSize + (PCLPadding * 2))
                                End Select
                                paintarea = New Rectangle(X, Y, PCLSize, PCLSize)
                                If Me.PCLBorderColorOption = "2" Then
                                    'Drawing Border
                                    e.Graphics.DrawRectangle(PaintBorderPen, paintarea)
                                End If
                                e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                e.Graphics.DrawString(CurrentBmp(C).Text, PaintFont, PaintForeBrush2, New Rectangle(paintarea.X + 2, paintarea.Y + 2, paintarea.Width, paintarea.Height), PaintSF)
                                e.Graphics.DrawString(CurrentBmp(C).Text, PaintFont, PaintForeBrush1, New Rectangle(paintarea.X, paintarea.Y, paintarea.Width, paintarea.Height), PaintSF)

                            Else
                                ' ThumbBmp is rebuilt only when ThumbSize differs from PCLSize.
                                ' The loaders and no_item mode set it to −1 or 0 to force a
                                ' rebuild; afterwards it equals PCLSize, so later Paints reuse the
                                ' scaled copy.
                                If CurrentBmp(C).ThumbSize <> PCLSize Then
                                    'Imageの呼び出し順によってはこの処理が必要
                                    ImageModules.ImageClose(CurrentBmp(C).ThumbBmp)
                                    Select Case ViewBoardPaintCourseOption
                                        Case pvViewCource.LeftToRight, pvViewCource.RightToLeft
                                            ' Left/right flow fits the image into a square of
                                            ' PCLSize − 2 × PCLMargin; for example 120 − 20 = 100.
                                            Dim parea_size As Size = ImageModules.GetResize(PCLSize - (PCLMargin * 2), CurrentBmp(C).SourceBmp.Size, True)
                                            w = parea_size.Width
                                            h = parea_size.Height

                                        Case pvViewCource.TopToBottom
                                            Dim csw As Integer = pnlViewBoard.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight + PCLPadding + PCLPadding)
                                            If (vsbFLP.Visible = True) Then csw -= vsbFLP.Width
                                            Dim parea_size As Size = ImageModules.GetResizeForWidth(CurrentBmp(C).SourceBmp.Size, csw, True, ZoomRatio)
                                            w = parea_size.Width
                                            h = parea_size.Height

                                    End Select
                                    ' The source is drawn once at w × h with
                                    ' PictureInterpolationMode, and that copy is what is drawn
                                    ' from now on.
                                    CurrentBmp(C).ThumbBmp = New Bitmap(w, h)
                                    Dim g As Graphics = Graphics.FromImage(CurrentBmp(C).ThumbBmp)

                                    g.InterpolationMode = PictureInterpolationMode
                                    g.DrawImage(CurrentBmp(C).SourceBmp, 0, 0, w, h)
                                    g.Dispose()
                                    g = Nothing

                                    CurrentBmp(C).ThumbSize = PCLSize

                                End If

                                ' w and h are read from ThumbBmp, so a reused copy gives the size
                                ' it was built with.
                                w = CurrentBmp(C).ThumbBmp.Width
                                h = CurrentBmp(C).ThumbBmp.Height

                                ' LeftToRight adds PCLPadding before the cell and PCLSize +
                                ' PCLPadding after it, so each column is 2 × PCLPadding + PCLSize
                                ' wide: from X 10 the cells fall at 15, 125, 235. RightToLeft
                                ' moves back a whole cell before drawing. TopToBottom centres the
                                ' image in the panel width.
                                Select Case ViewScrollDirection
                                    Case pvViewScrollDirection.Vertical
                                        Select Case ViewBoardPaintCourseOption
                                            Case pvViewCource.LeftToRight
                                                X = X + PCLPadding

                                            Case pvViewCource.RightToLeft
                                                X = X - (PCLSize + (PCLPadding * 2))

                                            Case pvViewCource.TopToBottom
                                                ' For example, width 800, PaddingLeft 10 and w 600
                                                ' give (800 − 610) / 2 = 95. CInt rounds an exact
                                                ' half to the even integer.
                                                X = CInt((pnlViewBoard.Width - (ViewBoardPaddingLeft + w)) / 2)

                                        End Select

                                    Case pvViewScrollDirection.Horizontal
                                        Select Case ViewBoardPaintCourseOption
                                            Case pvViewCource.LeftToRight
                                                X = X + PCLPadding

                                            Case pvViewCource.RightToLeft
                                                X = X - (PCLSize + (PCLPadding * 2))

                                            Case pvViewCource.TopToBottom
                                                X = CInt((pnlViewBoard.Width - (ViewBoardPaddingLeft + w)) / 2)

                                        End Select

                                End Select

                                ' In the left/right flows the cell is the full PCLSize square. In
                                ' TopToBottom it is exactly the scaled image.
                                Select Case ViewBoardPaintCourseOption
                                    Case pvViewCource.LeftToRight, pvViewCource.RightToLeft
                                        paintarea = New Rectangle(X, Y, PCLSize, PCLSize)

                                    Case pvViewCource.TopToBottom
                                        paintarea = New Rectangle(X, Y, w, h)

                                End Select

                                ' prevrec, from GetPaintRectangleForCenter of the cell and the
                                ' image size, is where the image itself and the last-file mark are
                                ' drawn.
                                prevrec = DrawingModules.GetPaintRectangleForCenter(paintarea, New Size(w, h))

                                '-----------------------------------------------------
                                '  DrawFullDetail
                                '-----------------------------------------------------
                                If LicenseMode = xbLicenseMode.Test Then
                                    'FullDebugMode
                                    Dim drawFont1 As Font = New Font(PaintFont.Name, 9, FontStyle.Regular, GraphicsUnit.Pixel)
                                    e.Graphics.DrawString("N:" & C & ",L:" & paintarea.X & ",T:" & paintarea.Y & ",W:" & paintarea.Width & ",H:" & paintarea.Height,
                                                          drawFont1, Drawing.Brushes.Blue, New Point(paintarea.X, paintarea.Y))
                                    drawFont1.Dispose()

                                End If
                                ' The fill begins 2 px above and left of the cell but ends at its
                                ' right and bottom edges. The background drawn next covers the
                                ' cell, so the highlight stays visible along the top and left, and
                                ' through the background when opacity is on.
                                If CurrentBmp(C).Checked = True OrElse CurrentBmp(C).HighLight = True Then
                                    e.Graphics.FillRectangle(PaintHighLightColorBrush, New Rectangle(paintarea.X - 2, paintarea.Y - 2, paintarea.Width + 2, paintarea.Height + 2))
                                End If
                                '-----------------------------------------------------
                                'Select or NotSelect back color brush
                                '-----------------------------------------------------

                                If Me.PCLBackColorOpacityOption = "1" Then
                                    'オパシティー
                                    Dim bmp As Bitmap = New Bitmap(PCLSize, PCLSize)
                                    Dim g As Graphics = Graphics.FromImage(bmp)
                                    If CurrentBmp(C).Checked = True Then
                                        g.FillRectangle(PaintSelectBackColorBrush, New Rectangle(0, 0, PCLSize, PCLSize))
                                    Else
                                        g.FillRectangle(PaintBackColorBrush, New Rectangle(0, 0, PCLSize, PCLSize))
                                    End If
                                    g.Dispose()
                                    g = Nothing

                                    e.Graphics.DrawImage(bmp, paintarea, 0, 0, PCLSize, PCLSize, GraphicsUnit.Pixel, PaintIA)
                                    ImageModules.ImageClose(bmp)

                                Else
                                    If CurrentBmp(C).Checked = True Then
                                        e.Graphics.FillRectangle(PaintSelectBackColorBrush, paintarea)
                                    Else
                                        e.Graphics.FillRectangle(PaintBackColorBrush, paintarea)
                                    End If

                                End If

                                If Me.PCLBorderColorOption = "2" Then
                                    'Drawing Border
                                    e.Graphics.DrawRectangle(PaintBorderPen, paintarea)

                                End If

                                '下地をつける場合
                                If PCLDrawEllipseOption = "0" Then '"No Squere"
                                    ' The matrix sets red, green and blue to 0 and alpha to 0.35,
                                    ' so the copy drawn depth pixels lower right is a 35% black
                                    ' silhouette. ra matches prevrec, and the image drawn next
                                    ' covers most of the shadow.
                                    If Me.PCLDrawShadowOption = "1" Then '"Type1"

                                        Dim cm As Imaging.ColorMatrix
                                        cm = New Imaging.ColorMatrix()
                                        cm.Matrix00 = 0
                                        cm.Matrix11 = 0
                                        cm.Matrix22 = 0
                                        cm.Matrix33 = 0.35
                                        cm.Matrix44 = 1

                                        ' ImageAttributes オブジェクトの初期化
                                        Dim ia As Imaging.ImageAttributes = New Imaging.ImageAttributes()
                                        ia.SetColorMatrix(cm)

                                        Dim ra As Rectangle = DrawingModules.GetPaintRectangleForCenter(paintarea, New Size(w, h))

                                        e.Graphics.DrawImage(CurrentBmp(C).ThumbBmp, New Rectangle(ra.X + PCLDrawShadowDepth, ra.Y + PCLDrawShadowDepth, ra.Width + PCLDrawShadowDepth, ra.Height + PCLDrawShadowDepth), 0, 0, ra.Width + PCLDrawShadowDepth, ra.Height + PCLDrawShadowDepth, GraphicsUnit.Pixel, ia)

                                    End If

                                    e.Graphics.DrawImage(CurrentBmp(C).ThumbBmp, prevrec)

                                Else
                                    ' Rounded drawing: the thumbnail is painted through a
                                    ' TextureBrush into a transparent 32-bit bitmap along the
                                    ' rounded path, so the corners stay transparent. Smoothing is
                                    ' put back to Default after the image.
                                    e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

                                    With CurrentBmp(C)
                                        Dim gp As GraphicsPath = CreateGraphicsPath(New Rectangle(0, 0, .ThumbBmp.Width, .ThumbBmp.Height), 16, True)
                                        Using bmp As New Bitmap(.ThumbBmp.Width, .ThumbBmp.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                                            Using g As Graphics = Graphics.FromImage(bmp)
                                                g.SmoothingMode = SmoothingMode.AntiAlias
                                                Using br As New TextureBrush(.ThumbBmp, Drawing2D.WrapMode.Clamp)
                                                    g.FillPath(br, gp)
                                                End Using
                                            End Using

                                            If Me.PCLDrawShadowOption = "1" Then '"Type1"

                                                Dim cm As Imaging.ColorMatrix
                                                cm = New Imaging.ColorMatrix()
                                                cm.Matrix00 = 0
                                                cm.Matrix11 = 0
                                                cm.Matrix22 = 0
                                                cm.Matrix33 = 0.35
                                                cm.Matrix44 = 1

                                                ' ImageAttributes オブジェクトの初期化
                                                Dim ia As Imaging.ImageAttributes = New Imaging.ImageAttributes()
                                                ia.SetColorMatrix(cm)

                                                Dim ra As Rectangle = DrawingModules.GetPaintRectangleForCenter(paintarea, New Size(w, h))
                                                e.Graphics.DrawImage(bmp, New Rectangle(ra.X + PCLDrawShadowDepth, ra.Y + PCLDrawShadowDepth, ra.Width + PCLDrawShadowDepth, ra.Height + PCLDrawShadowDepth), 0, 0, ra.Width + PCLDrawShadowDepth, ra.Height + PCLDrawShadowDepth, GraphicsUnit.Pixel, ia)

                                            End If

                                            '下地に影をつける
                                            If Me.PCLDrawShadowOption = "2" Then

                                                ' 透過 
                                                Dim bitmap_shadow As New Bitmap(.ThumbBmp.Width, .ThumbBmp.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                                                Dim bitmap_shadow_image As New Bitmap(.ThumbBmp.Width, .ThumbBmp.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                                                Using g As Graphics = Graphics.FromImage(bitmap_shadow)
                                                    g.SmoothingMode = SmoothingMode.AntiAlias
                                                    ' グラデーションブラシを作成 
                                                    Using brush_shadow As New LinearGradientBrush(g.VisibleClipBounds, Color.Black, Color.White, LinearGradientMode.ForwardDiagonal)
                                                        g.FillRectangle(brush_shadow, g.VisibleClipBounds)
                                                    End Using
                                                End Using
                                                Using g As Graphics = Graphics.FromImage(bitmap_shadow_image)
                                                    Using brush As New TextureBrush(bitmap_shadow, Drawing2D.WrapMode.Clamp)
                                                        g.FillPath(brush, gp)
                                                    End Using
                                                End Using
                                                bitmap_shadow.Dispose()

                                                Dim cm As Imaging.ColorMatrix
                                                cm = New Imaging.ColorMatrix()
                                                cm.Matrix00 = 1
                                                cm.Matrix11 = 1
                                                cm.Matrix22 = 1
                                                cm.Matrix33 = 1
                                                cm.Matrix44 = 1


                                                ' ImageAttributes オブジェクトの初期化
                                                Dim ia As Imaging.ImageAttributes = New Imaging.ImageAttributes()
                                                ia.SetColorMatrix(cm)

                                                Dim ra As Rectangle = DrawingModules.GetPaintRectangleForCenter(paintarea, New Size(w, h))
                                                ' DrawImageメソッドで影を描画 
                                                e.Graphics.DrawImage(bitmap_shadow_image, New Rectangle(ra.X + PCLDrawShadowDepth, ra.Y + PCLDrawShadowDepth, ra.Width + PCLDrawShadowDepth, ra.Height + PCLDrawShadowDepth), 0, 0, ra.Width + PCLDrawShadowDepth, ra.Height + PCLDrawShadowDepth, GraphicsUnit.Pixel, ia)
                                                bitmap_shadow_image.Dispose()

                                            End If
                                            '下地に影をつける
                                            If Me.PCLDrawShadowOption = "3" Then

                                                ' 透過 
                                                Dim bitmap_shadow As New Bitmap(.ThumbBmp.Width, .ThumbBmp.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                                                Dim bitmap_shadow_image As New Bitmap(.ThumbBmp.Width, .ThumbBmp.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                                                Dim shadowRect As Rectangle = New Rectangle(0, 0, bitmap_shadow.Width, 12)
                                                Using g As Graphics = Graphics.FromImage(bitmap_shadow)
                                                    g.SmoothingMode = SmoothingMode.AntiAlias
                                                    Dim path As New System.Drawing.Drawing2D.GraphicsPath()
                                                    path.AddEllipse(shadowRect)

                                                    Using pgBrush As New System.Drawing.Drawing2D.PathGradientBrush(path)
                                                        ' 中心点として使用する点を示すカラーを設定します
                                                        pgBrush.CenterColor = System.Drawing.Color.Black

                                                        g.FillEllipse(pgBrush, shadowRect)

                                                    End Using
                                                End Using

                                                Dim cm As Imaging.ColorMatrix
                                                cm = New Imaging.ColorMatrix()
                                                cm.Matrix00 = 1
                                                cm.Matrix11 = 1
                                                cm.Matrix22 = 1
                                                cm.Matrix33 = 0.7
                                                cm.Matrix44 = 1


                                                ' ImageAttributes オブジェクトの初期化
                                                Dim ia As Imaging.ImageAttributes = New Imaging.ImageAttributes()
                                                ia.SetColorMatrix(cm)

                                                Dim ra As Rectangle = DrawingModules.GetPaintRectangleForCenter(paintarea, New Size(w, h))
                                                ' DrawImageメソッドで影を描画 
                                                e.Graphics.DrawImage(bitmap_shadow, New Rectangle(ra.X, ra.Y + ra.Height + 4, ra.Width, shadowRect.Height), 0, 0, ra.Width, shadowRect.Height, GraphicsUnit.Pixel, ia)
                                                bitmap_shadow.Dispose()

                                            End If

                                            ' The rounded image is drawn last, so it sits over
                                            ' whichever shadow was drawn.
                                            e.Graphics.DrawImage(bmp, prevrec)
                                        End Using
                                    End With

                                    e.Graphics.SmoothingMode = SmoothingMode.Default
                                End If

                                If Me.PCLImageBorderColorOption = "2" Then
                                    'Drawing Border
                                    e.Graphics.DrawRectangle(New Pen(PCLImageBorderColor, 1), DrawingModules.GetPaintRectangleForCenter(paintarea, New Size(w, h)))

                                End If

                                '最後に見ていた場合はそのマークを入れる
                                If Me.DispLastFileMark = True AndAlso Len(LastDispFilePath) <> 0 Then


                                    ' The mark needs LastDispFilePath to equal the item's
                                    ' folder path, "/" and file name exactly as built here.
                                    If LastDispFilePath = String.Concat(CurrentBmp(C).FileInfo.FolderPath, "/", CurrentBmp(C).FileInfo.FileName) Then

                                        e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                        e.Graphics.DrawString("✓", LastFileFont, PaintForeBrush2, prevrec.X + 7, prevrec.Y + 15, PaintSF)
                                        e.Graphics.DrawString("✓", LastFileFont, PaintForeBrush1, prevrec.X + 5, prevrec.Y + 13, PaintSF)

                                    End If
                                End If

                                If Me.DisplayImageStatusInfo = True Then

                                    ' These font and brushes are made and disposed for each item
                                    ' while status display is on.
                                    Dim ViewerBoardStatusFont As Font = New Font(pnlViewBoard.Font.Name, 12, FontStyle.Bold)
                                    Dim ViewrBoardForeColor1 As SolidBrush = New SolidBrush(Me.ThumbnailTextForeColor)
                                    Dim ViewrBoardForeColor2 As SolidBrush = New SolidBrush(Me.ThumbnailTextBackColor)

                                    Select Case CurrentBmp(C).StatusFlg
                                        Case StatusFlgInfo.None

                                        Case StatusFlgInfo.Error
                                            e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                            e.Graphics.DrawString("×", ViewerBoardStatusFont, ViewrBoardForeColor2, paintarea.X + paintarea.Width - 10, paintarea.Y + 20, PaintSF)
                                            e.Graphics.DrawString("×", ViewerBoardStatusFont, ViewrBoardForeColor1, paintarea.X + paintarea.Width - 11, paintarea.Y + 21, PaintSF)
                                        Case StatusFlgInfo.Complete
                                            e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                            e.Graphics.DrawString("済", ViewerBoardStatusFont, ViewrBoardForeColor2, paintarea.X + paintarea.Width - 10, paintarea.Y + 20, PaintSF)
                                            e.Graphics.DrawString("済", ViewerBoardStatusFont, ViewrBoardForeColor1, paintarea.X + paintarea.Width - 11, paintarea.Y + 21, PaintSF)

                                    End Select

                                    ViewrBoardForeColor1.Dispose()
                                    ViewrBoardForeColor2.Dispose()
                                    ViewerBoardStatusFont.Dispose()

                                End If

                                'Display Tag Information
                                Select Case DisplayType
                                    Case xbFindType.AlbumFile, xbFindType.TagFile, xbFindType.QueueFile, xbFindType.KeywordFile, xbFindType.MiniAlbumFile
                                        If Me.DisplayImageTagInfo = True AndAlso Len(CurrentBmp(C).FileInfo.FileName) <> 0 Then

                                            e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                            Dim s As String = CoreModules.ConvTagInfoToStringByNewLine(CurrentBmp(C).FileInfo.Tag)
                                            e.Graphics.DrawString(s, PaintFontMin, PaintForeBrush2, paintarea.X + 10, paintarea.Y + 17)
                                            e.Graphics.DrawString(s, PaintFontMin, PaintForeBrush1, paintarea.X + 8, paintarea.Y + 15)
                                        End If

                                        'Display Priority
                                        If Me.DisplayImagePriority = True AndAlso CurrentBmp(C).FileInfo.Priority <> 0 Then
                                            e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                            e.Graphics.DrawString("(" & CurrentBmp(C).FileInfo.Priority & ")", PaintFont, PaintForeBrush2, paintarea.X + paintarea.Width - 30, paintarea.Y + 10)
                                            e.Graphics.DrawString("(" & CurrentBmp(C).FileInfo.Priority & ")", PaintFont, PaintForeBrush1, paintarea.X + paintarea.Width - 31, paintarea.Y + 11)

                                        End If
                                End Select

                                Select Case DisplayType
                                    Case xbFindType.AlbumFile, xbFindType.TagFile, xbFindType.QueueFile, xbFindType.KeywordFile, xbFindType.MiniAlbumFile
                                        '画像のサイズ表示をする場合
                                        If Len(CurrentBmp(C).FileInfo.FileName) <> 0 Then
                                            ' Name and size share a 40 px band ending at the
                                            ' bottom of a PCLSize cell. With both flags on, the
                                            ' name sits above "width×height", for example "a.jpg"
                                            ' over "1920x1080".
                                            If Me.DisplayImageFileName = True AndAlso Me.DisplayImageSize = True Then
                                                e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                                e.Graphics.DrawString(CurrentBmp(C).FileInfo.FileName & vbCrLf & CurrentBmp(C).FileInfo.Width & "x" & CurrentBmp(C).FileInfo.Height, PaintFont, PaintForeBrush2, New Rectangle(paintarea.X + 1, paintarea.Y + PCLSize - 39, paintarea.Width, 40), PaintSF)
                                                e.Graphics.DrawString(CurrentBmp(C).FileInfo.FileName & vbCrLf & CurrentBmp(C).FileInfo.Width & "x" & CurrentBmp(C).FileInfo.Height, PaintFont, PaintForeBrush1, New Rectangle(paintarea.X, paintarea.Y + PCLSize - 40, paintarea.Width, 40), PaintSF)

                                            ElseIf Me.DisplayImageFileName = True Then
                                                e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                                e.Graphics.DrawString(CurrentBmp(C).FileInfo.FileName, PaintFont, PaintForeBrush2, New Rectangle(paintarea.X + 1, paintarea.Y + PCLSize - 39, paintarea.Width, 40), PaintSF)
                                                e.Graphics.DrawString(CurrentBmp(C).FileInfo.FileName, PaintFont, PaintForeBrush1, New Rectangle(paintarea.X, paintarea.Y + PCLSize - 40, paintarea.Width, 40), PaintSF)

                                            ElseIf Me.DisplayImageSize = True Then
                                                e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                                e.Graphics.DrawString(CurrentBmp(C).FileInfo.Width & "x" & CurrentBmp(C).FileInfo.Height, PaintFont, PaintForeBrush2, New Rectangle(paintarea.X + 1, paintarea.Y + PCLSize - 39, paintarea.Width, 40), PaintSF)
                                                e.Graphics.DrawString(CurrentBmp(C).FileInfo.Width & "x" & CurrentBmp(C).FileInfo.Height, PaintFont, PaintForeBrush1, New Rectangle(paintarea.X, paintarea.Y + PCLSize - 40, paintarea.Width, 40), PaintSF)

                                            End If

                                        End If
                                End Select

                                If Me.DisplayObjectName = True Then
                                    ' Len gives a number, and any non-zero length counts as True
                                    ' here.
                                    If Len(CurrentBmp(C).Text) Then
                                        e.Graphics.CompositingQuality = CompositingQuality.HighQuality
                                        e.Graphics.DrawString(CurrentBmp(C).Text, PaintFont, PaintForeBrush2, New Rectangle(paintarea.X + 1, paintarea.Y + PCLSize - 39, paintarea.Width, 40), PaintSF)
                                        e.Graphics.DrawString(CurrentBmp(C).Text, PaintFont, PaintForeBrush1, New Rectangle(paintarea.X, paintarea.Y + PCLSize - 40, paintarea.Width, 40), PaintSF)
                                    End If
                                End If

                            End If

                            If CurrentBmp(C).FileInfo.InfoType = csFileInfoType.WinFile AndAlso Not IsNothing(IconsLinkPicture) Then
                                'リンクファイルなら
                                If CurrentBmp(C).FileInfo.State = csFileInfoStateType.Link Then
                                    e.Graphics.DrawImage(IconsLinkPicture, paintarea.X, paintarea.Y)
                                End If
                            End If

                            If CurrentBmp(C).FileInfo.Hidden Then
                                If Not IsNothing(IconsHidePicture) Then
                                    e.Graphics.DrawImage(IconsHidePicture, paintarea.X + paintarea.Width - IconsHidePicture.Width, paintarea.Y)
                                End If

                            End If


                            ' Me reaches the selected-item property past the local of the same
                            ' name. The dotted frame is drawn with Offset 0, on the cell's own
                            ' edges.
                            If Me.TargetIndex = C Then
                                Dim Offset As Integer = 0
                                Dim ra As Rectangle = New Rectangle((paintarea.X + Offset), (paintarea.Y + Offset), (paintarea.Width - Offset), (paintarea.Height - Offset))
                                e.Graphics.DrawRectangle(Me.TargetPen, ra)

                            End If

                            ' Both the image and placeholder branches set paintarea, so every
                            ' drawn file cell is recorded with its index.
                            hasBmpRect.Add(paintarea, C)

                            NewIndexList.Add(C)

                            '-----------------------------------------------------
                            ' Get location for next page
                            '-----------------------------------------------------

                            Select Case ViewBoardPaintCourseOption
                                Case pvViewCource.LeftToRight
                                    ' Only LeftToRight moves X after drawing. RightToLeft already
                                    ' moved before drawing, and TopToBottom recentres each image.
                                    X = X + PCLSize + PCLPadding

                                Case Else
                                    '縦方向の場合、最後のファイルは何もしない

                            End Select

                    End Select

                    ' When a file is followed by a breaker, the column loop ends, so the breaker
                    ' begins a row pass of its own.
                    LastType = CurrentBmp(C).Type
                    C = C + 1

                    If CurrentBmp.Count - 1 >= C Then
                        If LastType = "file" AndAlso CurrentBmp(C).Type = "breaker" Then
                            Exit For
                        End If
                    End If
                Next

                ' A pass that ended on a breaker already moved Y past the band, so no row height
                ' is added.
                If LastType = "breaker" Then
                    Continue For
                End If

                Select Case ViewBoardPaintCourseOption
                    Case pvViewCource.LeftToRight, pvViewCource.RightToLeft
                        Y = Y + PCLPadding + PCLSize + PCLPadding
                    Case Else
                        ' TopToBottom steps by the height h of the last image drawn in the row
                        ' plus padding on both sides; for example 450 + 10 = 460.
                        Y = Y + PCLPadding + h + PCLPadding

                End Select

            Next

            ' A third walk over the same items draws the dragged thumbnail on top of every cell,
            ' then, in no_item mode, frees thumbnails after they have been drawn.
            C = TargetIndex

            For SY = 0 To maxRows + 1
                For col As Integer = a To b Step i
                    If CurrentBmp.Count - 1 < C Then
                        Exit For
                    End If

                    '移動中のBMPを再描画
                    If Not (DraggedIndex = -1) Then
                        If DraggedIndex = C Then
                            If Not (DraggedPoint.X = -1) Then
                                If Not (DraggedPoint.Y = -1) Then
                                    If Not IsNothing(CurrentBmp(DraggedIndex).ThumbBmp) Then
                                        e.Graphics.DrawImage(CurrentBmp(DraggedIndex).ThumbBmp, DraggedPoint)
                                    End If
                                End If
                            End If
                        End If
                    End If

                    'メモリ消費量を減らすため
                    If Me.isThumbBitmapMemory = xbThumbnailBitmapMemory.no_item Then
                        ' ThumbSize 0 differs from any non-zero PCLSize, so the next Paint
                        ' rebuilds ThumbBmp from SourceBmp.
                        ImageModules.ImageClose(CurrentBmp(C).ThumbBmp)
                        CurrentBmp(C).ThumbSize = 0

                    End If


                    C = C + 1
                Next

            Next


            '再描画の場合
            If isThumbBitmapMemory = xbThumbnailBitmapMemory.no_all Then

                '再描画の場合
                If Not IsNothing(OldIndexList) Then

                    For Each item As Integer In NewIndexList
                        If OldIndexList.Contains(item) Then
                            'リストから要素を取り除く
                            OldIndexList.Remove(item)
                        End If
                    Next

                    '再描画を除いて、残りは描画されたかっす画像である
                    For Each item As Integer In OldIndexList
                        If CurrentBmp.Count - 1 >= item AndAlso CurrentBmp(item).FileInfo.InfoType <> csFileInfoType.WinFile Then
                            '要求BMPフラグをクリアする
                            'データーと最新フォルダーは除く
                            ImageModules.ImageClose(Me.CurrentBmp(item).SourceBmp)
                            ImageModules.ImageClose(Me.CurrentBmp(item).ThumbBmp)
                            Me.CurrentBmp(item).ThumbSize = -1

                        End If

                    Next

                End If

                ' The current list is carried over, so the next Paint compares against it; this
                ' also happens on the first Paint, when OldIndexList was Nothing.
                OldIndexList = NewIndexList

            End If


            DisposePaintSettings()

            Return True

        Catch ex As Exception
            ' The paint resources are released, and the paint is tried once more, as PaintIndex
            ' -2. When that fails too, Paint gives False.
            DisposePaintSettings()
            If PaintIndex = -2 Then Return False
            Return Paint(-2)

        End Try
    End Function


    ''' <summary>
    ''' Counts each finished load for the current Paint; the Integer argument is not read.
    ''' </summary>
    Private Sub Bitmap_LoadComplete(sender As Object, e As Integer)
        CompCount = CompCount + 1

    End Sub

    ''' <summary>
    ''' Joins Bitmap_LoadComplete to an item whose image Paint starts loading; an earlier join to
    ''' the same item is dropped first, so each finished load counts once.
    ''' </summary>
    Private Sub JoinLoadComplete(bi As BitmapInfo)
        RemoveHandler bi.LoadComplete, AddressOf Bitmap_LoadComplete
        AddHandler bi.LoadComplete, AddressOf Bitmap_LoadComplete
    End Sub


    ''' <summary>
    ''' Builds a closed path around lr: top-right, bottom-right, bottom-left and top-left corner
    ''' arcs, joined by the straight edges GDI+ adds between them. Each arc's bounding box is rw by
    ''' rh, so a Radius of 16 rounds the corners with an 8 px radius. A Radius wider than lr is
    ''' clamped to lr's width or height.
    ''' </summary>
    Private Function CreateGraphicsPath(lr As Rectangle, Radius As Integer, canArc As Boolean) As GraphicsPath
        CreateGraphicsPath = New GraphicsPath()
        CreateGraphicsPath.StartFigure()

        If Radius > 0 AndAlso canArc Then
            Dim rw As Integer = If(Radius > lr.Width, lr.Width, Radius)
            Dim rh As Integer = If(Radius > lr.Height, lr.Height, Radius)
            CreateGraphicsPath.AddArc(lr.Right - rw, lr.Top, rw, rh, 270, 90)

        Else
            ' Without arcs each corner is a zero-length line at the corner point, so the figure
            ' closes as a plain rectangle.
            CreateGraphicsPath.AddLine(lr.Right, lr.Top, lr.Right, lr.Top)

        End If

        If Radius > 0 AndAlso canArc Then
            Dim rw As Integer = If(Radius > lr.Width, lr.Width, Radius)
            Dim rh As Integer = If(Radius > lr.Height, lr.Height, Radius)
            CreateGraphicsPath.AddArc(lr.Right - rw, lr.Bottom - rh, rw, rh, 0, 90)

        Else
            CreateGraphicsPath.AddLine(lr.Right, lr.Bottom, lr.Right, lr.Bottom)

        End If

        If Radius > 0 AndAlso canArc Then
            Dim rw As Integer = If(Radius > lr.Width, lr.Width, Radius)
            Dim rh As Integer = If(Radius > lr.Height, lr.Height, Radius)
            CreateGraphicsPath.AddArc(lr.Left, lr.Bottom - rh, rw, rh, 90, 90)

        Else
            CreateGraphicsPath.AddLine(lr.Left, lr.Bottom, lr.Left, lr.Bottom)

        End If

        If Radius > 0 AndAlso canArc Then
            Dim rw As Integer = If(Radius > lr.Width, lr.Width, Radius)
            Dim rh As Integer = If(Radius > lr.Height, lr.Height, Radius)
            CreateGraphicsPath.AddArc(lr.Left, lr.Top, rw, rh, 180, 90)
        Else
            CreateGraphicsPath.AddLine(lr.Left, lr.Top, lr.Left, lr.Top)
        End If

        CreateGraphicsPath.CloseFigure()

    End Function

End Class
