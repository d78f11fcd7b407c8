' Drives the board that shows search-result thumbnails, tracks which of them are checked, scrolls
' that board, and starts new searches from the tag list, the page list and the tag context menu.
' Drawing and scroll sizing each build a clsViewBoardControl with the same layout settings,
' CurrentBmp and the scroll bar, so the two stay in step only while their size values match. The
' scroll bar's Value is the vertical pixel offset; its Tag holds a page step used by track clicks.
' Search triggers either write into cobSEARCH_WORD and replay an Enter key, or call GetResponse
' directly.
Imports csCore
Imports csCore.Cast
Imports csCore.pvbDrawString

Partial Public Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

#Region "ContextMenu"
    ''' <summary>
    ''' Adds the clicked menu item's text as one more search term, separated by a space, then runs
    ''' the search at once by calling the key handler with a synthetic Enter key.
    ''' </summary>
    Private Sub ContextTagAdd(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cobSEARCH_WORD.Text = cobSEARCH_WORD.Text & " " & CType(sender, ToolStripMenuItem).Text
        cobSEARCH_WORD_KeyDown(cobSEARCH_WORD.Text, New KeyEventArgs(Keys.Enter))
    End Sub
    ''' <summary>
    ''' Same as ContextTagAdd, but the term gets a leading "-", which turns it into an exclusion in
    ''' the search text.
    ''' </summary>
    Private Sub ContextTagDel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cobSEARCH_WORD.Text = cobSEARCH_WORD.Text & " -" & CType(sender, ToolStripMenuItem).Text
        cobSEARCH_WORD_KeyDown(cobSEARCH_WORD.Text, New KeyEventArgs(Keys.Enter))
    End Sub
#End Region

#Region "Select File"
#Region "FileSelect , Setting and Draw Icons , ScrollBar control"
    ''' <summary>
    ''' Sets the checked state of item i in CurrentBmp and keeps SelectedItemCount and SelectedItem
    ''' in step with it; isRefresh lets callers changing many items skip the repaint until the end.
    ''' </summary>
    Private Sub FileSelect(ByVal i As Integer, ByVal ck As Boolean, Optional ByVal isRefresh As Boolean = True)
        Dim isChanged As Boolean = False
        If CurrentBmp.Item(i).Checked = ck Then
            isChanged = False
        Else
            isChanged = True
        End If
        CurrentBmp.Item(i).Checked = ck

        ' Only a real change touches the counter and list, so checking an already checked item
        ' twice does not count it twice or add a duplicate name.
        If isChanged Then
            If CurrentBmp.Item(i).Checked Then
                SelectedItemCount += 1
                SelectedItem.Add(CurrentBmp.Item(i).Text)
            Else
                SelectedItemCount -= 1
                SelectedItem.Remove(CurrentBmp.Item(i).Text)
            End If
            ' A repaint happens only when the state changed, even if isRefresh is True.
            If isRefresh = True Then
                pnlVIEWBOARD.Refresh()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds a drawing helper on every paint and hands it the item list, the panel, the scroll
    ''' bar and this PaintEventArgs. Every visible cell is then drawn by that helper.
    ''' </summary>
    Private Sub pnlVIEWBOARD_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlVIEWBOARD.Paint

        'Put View Board in All Area 
        e.Graphics.Clear(Color.White)
        ' With no items the board stays a plain white area.
        If CurrentBmp.Count = 0 Then Exit Sub
        Dim clsFLPCon = New clsViewBoardControl

        clsFLPCon.CurrentBmp = CurrentBmp
        clsFLPCon.pnlViewBoard = pnlVIEWBOARD
        clsFLPCon.vsbFLP = vsbFLP
        clsFLPCon.ViewBoardPaintCourseOption = pvViewCource.LeftToRight

        clsFLPCon.ViewBoardPaddingLeft = 10      'Default 10
        clsFLPCon.ViewBoardPaddingTop = 10       'Default 10
        clsFLPCon.ViewBoardPaddingRight = 10     'Default 10
        clsFLPCon.ViewBoardPaddingBottom = 10    'Default 10 

        ' The three size options give cell and thumbnail sizes of 110/80, 150/100 and 200/140;
        ' SetScrollBar repeats these numbers and must be changed with them.
        Select Case True
            Case rdoSIZE_1.Checked : clsFLPCon.PCLSize = 110
            Case rdoSIZE_2.Checked : clsFLPCon.PCLSize = 150
            Case rdoSIZE_3.Checked : clsFLPCon.PCLSize = 200
        End Select
        clsFLPCon.PCLPadding = 5
        clsFLPCon.PCLMargin = 5

        Select Case True
            Case rdoSIZE_1.Checked : clsFLPCon.ThumbnailSize = 80
            Case rdoSIZE_2.Checked : clsFLPCon.ThumbnailSize = 100
            Case rdoSIZE_3.Checked : clsFLPCon.ThumbnailSize = 140
        End Select

        clsFLPCon.PCLBackColor = Color.Blue

        clsFLPCon.PCLBackColorOpacityOption = "1"
        clsFLPCon.PCLBackColorOpacityValue = 25

        clsFLPCon.PCLBorderColorOption = "2"
        clsFLPCon.PCLBorderColor = Color.Red
        clsFLPCon.PCLSelectBackColor = Color.Salmon
        clsFLPCon.PCLHighLightColor = Color.Salmon

        clsFLPCon.PCLImageBorderColorOption = "0"
        clsFLPCon.PCLImageBorderColor = Color.Transparent

        clsFLPCon.PCLDrawShadowOption = "1"
        clsFLPCon.PCLDrawShadowDepth = 5
        clsFLPCon.PCLDrawEllipseOption = "2"

        clsFLPCon.DisplayObjectName = False
        clsFLPCon.DisplayImageFileName = False
        clsFLPCon.DisplayImageSize = False
        clsFLPCon.DisplayImageTagInfo = False
        clsFLPCon.DisplayImageStatusInfo = True
        clsFLPCon.DisplayType = xbFindType.FindFile

        clsFLPCon.ThumbnailTextForeColor = Color.Blue
        clsFLPCon.ThumbnailTextBackColor = Color.White
        clsFLPCon.TargetBorderColor = Color.Azure
        clsFLPCon.ASync = False
        clsFLPCon.DispLastFileMark = False
        clsFLPCon.LastDispFilePath = ""
        clsFLPCon.ViewScrollDirection = pvViewScrollDirection.Vertical
        clsFLPCon.isThumbBitmapMemory = xbThumbnailBitmapMemory.yes
        clsFLPCon.TargetIndex = -1
        ' hasBmpRect goes in and is read back after Paint, so the helper can keep its value from
        ' one paint to the next.
        clsFLPCon.hasBmpRect = hasBmpRect
        clsFLPCon.ImageSourceOption = xbImageSource.thumbnail
        clsFLPCon.e = e
        clsFLPCon.Paint(-1)
        hasBmpRect = clsFLPCon.hasBmpRect
    End Sub
    ''' <summary>
    ''' Works out how tall all rows are at the current size option and sets up the scroll bar for
    ''' that height. Calling it resets the scroll position to the top.
    ''' </summary>
    Private Sub SetScrollBar(Optional ByVal count As Integer = Nothing, Optional ByVal FindType As csCore.xbFindType = 0)
        Dim APaintInfo As PaintInfo
        Dim clsFLPCon = New clsViewBoardControl
        clsFLPCon.CurrentBmp = CurrentBmp
        clsFLPCon.pnlViewBoard = pnlVIEWBOARD
        clsFLPCon.vsbFLP = vsbFLP
        clsFLPCon.ViewBoardPaintCourseOption = pvViewCource.LeftToRight

        clsFLPCon.ViewBoardPaddingLeft = 10      'Default 10
        clsFLPCon.ViewBoardPaddingTop = 10       'Default 10
        clsFLPCon.ViewBoardPaddingRight = 10     'Default 10
        clsFLPCon.ViewBoardPaddingBottom = 10    'Default 10

        Select Case True
            Case rdoSIZE_1.Checked : clsFLPCon.PCLSize = 110
            Case rdoSIZE_2.Checked : clsFLPCon.PCLSize = 150
            Case rdoSIZE_3.Checked : clsFLPCon.PCLSize = 200
        End Select
        clsFLPCon.PCLPadding = 5
        clsFLPCon.PCLMargin = 5

        Select Case True
            Case rdoSIZE_1.Checked : clsFLPCon.ThumbnailSize = 80
            Case rdoSIZE_2.Checked : clsFLPCon.ThumbnailSize = 100
            Case rdoSIZE_3.Checked : clsFLPCon.ThumbnailSize = 140
        End Select

        clsFLPCon.ViewScrollDirection = pvViewScrollDirection.Vertical
        clsFLPCon.ImageSourceOption = xbImageSource.thumbnail
        ' Nothing for an Integer is 0, so passing 0, as the resize handler does, means "use
        ' CurrentBmp.Count".
        If count <> Nothing Then
            APaintInfo = clsFLPCon.GetPaintFullArea(count, 0)
        Else
            If CurrentBmp.Count = 0 Then Exit Sub

            APaintInfo = clsFLPCon.GetPaintFullArea(CurrentBmp.Count, 0)
        End If
        vsbFLP.Value = 0
        ' For example, a full height of 1000 on a 400 pixel panel gives Maximum 600; with no
        ' overflow the bar is hidden and Maximum set to 0, which the wheel handlers check.
        If APaintInfo.FullArea.Height > pnlVIEWBOARD.Height Then
            Dim DispMax As Integer = 0
            DispMax += APaintInfo.FullArea.Height - pnlVIEWBOARD.Height
            vsbFLP.Maximum = DispMax
            If APaintInfo.FullRowCount - APaintInfo.PageRowCount <> 0 Then
                ' Tag is the pixel step for one page click: with Maximum 600, 10 rows in all and 4
                ' on a page, Tag is Fix(600 / 6) = 100; when those row counts are equal the whole
                ' range is one step.
                vsbFLP.Tag = Fix(vsbFLP.Maximum / (APaintInfo.FullRowCount - APaintInfo.PageRowCount))
            Else
                vsbFLP.Tag = Fix(vsbFLP.Maximum)
            End If
            ' With LargeChange 1 the highest value a user can reach is Maximum - 1 + 1, so the
            ' last pixel row stays reachable.
            vsbFLP.LargeChange = 1
            vsbFLP.SmallChange = 1
            vsbFLP.Enabled = True
            vsbFLP.Visible = True
        Else
            vsbFLP.Maximum = 0
            vsbFLP.Enabled = False
            vsbFLP.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Clicks on the track are widened by the Tag step, clamped to 0 and Maximum; arrow clicks and
    ''' thumb drags pass through unchanged. Every scroll repaints the board.
    ''' </summary>
    Private Sub vsbFLP_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP.Scroll
        If e.Type = ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(vsbFLP.Tag) >= 0 Then
                e.NewValue = e.NewValue - vsbFLP.Tag
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(vsbFLP.Tag) <= vsbFLP.Maximum Then
                e.NewValue = e.NewValue + vsbFLP.Tag
            Else
                e.NewValue = vsbFLP.Maximum
            End If
        End If
        pnlVIEWBOARD.Refresh()
    End Sub
    ''' <summary>
    ''' Keeps the scroll position across a resize where possible, since SetScrollBar puts Value back
    ''' to 0.
    ''' </summary>
    Private Sub pnlVIEWBORAD_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlVIEWBOARD.Resize
        If Me.Visible = False Then Exit Sub
        If IsNothing(CurrentBmp) = True Then Exit Sub
        If CurrentBmp.Count = 0 Then Exit Sub

        Dim i As Integer = vsbFLP.Value
        SetScrollBar(0, 0)
        If vsbFLP.Maximum <> 0 Then
            ' Example: at offset 300, if the wider panel shrinks Maximum to 200 the old offset no
            ' longer fits and the view stays at the top.
            If i <= vsbFLP.Maximum Then
                vsbFLP.Value = i
            End If
        End If
        pnlVIEWBOARD.Refresh()
    End Sub
#End Region

#Region "Panel Mouse Click , Move"
    ''' <summary>
    ''' Gives the panel focus whenever the pointer moves over it, because wheel events go to the
    ''' focused control.
    ''' </summary>
    Private Sub pnlVIEWBOARD_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEWBOARD.MouseMove
        pnlVIEWBOARD.Select()
    End Sub
    Private Sub pnlVIEWBOARD_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEWBOARD.MouseWheel
        ' A positive delta scrolls up and a negative one down; a zero delta does nothing.
        Select Case Math.Sign(e.Delta)
            Case 1
                WheelLineUp()
            Case -1
                WheelLineDown()
        End Select
    End Sub
    ''' <summary>
    ''' Scrolls up by roughly one row height for the size option, stopping at the top.
    ''' </summary>
    Private Sub WheelLineUp()
        'Scroll One Line,Mouse Wheel Up
        Dim SHeight As Integer
        If vsbFLP.Maximum = 0 Then Exit Sub
        ' If no size option is checked, SHeight stays 0 and the view does not move.
        Select Case True
            Case rdoSIZE_1.Checked : SHeight = 120
            Case rdoSIZE_2.Checked : SHeight = 160
            Case rdoSIZE_3.Checked : SHeight = 180
        End Select
        If vsbFLP.Value >= SHeight Then
            vsbFLP.Value -= SHeight
        Else
            ' Example: at offset 100 with a 120 step, the value drops to 0 instead of going
            ' negative.
            vsbFLP.Value -= vsbFLP.Value
        End If
        pnlVIEWBOARD.Refresh()
    End Sub
    Private Sub WheelLineDown()
        'Scroll One Line,Mouse Wheel Down
        Dim SHeight As Integer
        If vsbFLP.Maximum = 0 Then Exit Sub
        Select Case True
            Case rdoSIZE_1.Checked : SHeight = 120
            Case rdoSIZE_2.Checked : SHeight = 160
            Case rdoSIZE_3.Checked : SHeight = 180
        End Select
        ' Example: Maximum 600, offset 500 and a 160 step would pass the end, so the value is set
        ' to 600.
        If vsbFLP.Value + SHeight <= vsbFLP.Maximum Then
            vsbFLP.Value += SHeight
        Else
            vsbFLP.Value = vsbFLP.Maximum
        End If
        pnlVIEWBOARD.Refresh()
    End Sub
#End Region

#End Region

#Region "Tags List"
    ''' <summary>
    ''' Runs the search linked to the clicked tag, found by matching the item text against the Value
    ''' of the entries in TagsList.
    ''' </summary>
    Private Sub lsvTAGS_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvTAGS.MouseClick
        Dim lvw As ListViewItem = lsvTAGS.GetItemAt(e.X, e.Y)
        If IsNothing(lvw) Then Exit Sub
        Dim url As String = ""
        For Each link As LinkInfo In TagsList
            If link.Value = lvw.Text Then
                ' The search text is whatever follows "tags=" in the first link whose Value
                ' matches the clicked text, URL-decoded, e.g. "x?tags=a+b" gives "a b".
                url = System.Web.HttpUtility.UrlDecode(Mid(link.URL, InStr(link.URL, "tags=") + Len("tags=")))
                Exit For
            End If
        Next
        ' With no matching link, or nothing after "tags=", the search box is left as it is.
        If Len(url) = 0 Then Exit Sub
        cobSEARCH_WORD.Text = url
        cobSEARCH_WORD_KeyDown(cobSEARCH_WORD.Text, New KeyEventArgs(Keys.Enter))
    End Sub
#End Region

#Region "Page List"
    ''' <summary>
    ''' Loads the clicked page of results, using the item text as the page number; the search word
    ''' is read from the box as it stands now.
    ''' </summary>
    Private Sub lsvPAGE_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvPAGE.MouseClick
        Dim lvw As ListViewItem = lsvPAGE.GetItemAt(e.X, e.Y)
        If IsNothing(lvw) Then Exit Sub
        ' CInt throws if the item text is not a number.
        GetResponse(cobSEARCH_WORD.Text, CInt(lvw.Text))
    End Sub
#End Region

#Region " Windows Form デザイナで必要です。 "
#End Region

End Class
