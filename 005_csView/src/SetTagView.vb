' Shows three linked panes: a root list of albums, tags or keywords chosen by cobDISPTYPE, a
' thumbnail list of the files for the clicked root item, and a large preview of the clicked file.
' Both lists come from the parent form, cast to csXBForm, and combo index 0, 1 or 2 picks
' AlbumBmp/TagBmp/KeywordBmp for the root pane and AlbumFileBmp/TagFileBmp/KeywordFileBmp for the
' thumbnail pane. Each Paint handler draws its list through a clsViewBoardControl and keeps the
' returned hit rectangles, which the matching click handler passes to GetClickablePictureIndex. A
' root click asks the parent form to load the file list, and a thumbnail click loads the file
' through Image1 for pnlVIEW_Paint to scale. SetRootScrollBar and SetThumbnailScrollBar size the
' scroll bars and store a per-row page step in each bar's Tag, which the Scroll handlers read.
Imports csCore

Public Class SetTagView

#Region "初期処理"

    ''' <summary>ディスプレイコントロール</summary>
    Private RootVC As New csCore.clsViewBoardControl
    ''' <summary>
    ''' Painter kept for the life of the control for the thumbnail pane, as RootVC is for the root
    ''' pane; both are fully reconfigured on every paint, and only their hit table is handed back
    ''' and forth.
    ''' </summary>
    Private ThumbnialVC As New csCore.clsViewBoardControl

#End Region

#Region "イベント定義"


#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' Suspend stays True while InitializeComponent sets sizes, so Form_Resize returns early
    ''' instead of laying out and repainting half-built controls.
    ''' </summary>
    Sub New()

        Me.Suspend = True
        ' この呼び出しは Windows フォームで必要です。
        InitializeComponent()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.Selectable, True)
        ' With Opaque set, the framework does not paint this control's background before it is
        ' drawn.
        Me.SetStyle(ControlStyles.Opaque, True)
        ' 初期化を追加します。
        Me.Suspend = False
    End Sub

    ''' <summary>
    ''' Array owned by this control: ImageDispose closes each entry's source and thumbnail bitmaps
    ''' and its stream, then sets the array to Nothing.
    ''' </summary>
    Property OriginalBmp As csCore.BitmapInfo()
        Get
            Return c_OriginalBmp
        End Get
        Set(ByVal Value As csCore.BitmapInfo())
            c_OriginalBmp = Value
        End Set
    End Property

    Property Index As Integer
        Get
            Return c_Index
        End Get
        Set(ByVal Value As Integer)
            c_Index = Value
        End Set
    End Property

    ''' <summary>
    ''' Backs c_hasBmpRect, which is kept apart from hasBmpRect_Root and hasBmpRect_Thumb, the
    ''' tables the click handlers hit-test against.
    ''' </summary>
    Property hasBmpRect() As Hashtable
        Get
            Return c_hasBmpRect
        End Get
        Set(ByVal Value As Hashtable)
            c_hasBmpRect = Value
        End Set
    End Property

    Property Processing() As Boolean
        Get
            Return c_Processing
        End Get
        Set(ByVal value As Boolean)
            Me.c_Processing = value
        End Set
    End Property

    ''' <summary>
    ''' While True, Form_Resize skips the panel re-layout and redraw.
    ''' </summary>
    Property Suspend() As Boolean
        Get
            Return c_Suspend
        End Get
        Set(ByVal value As Boolean)
            Me.c_Suspend = value
        End Set
    End Property

    ''' <summary>
    ''' Releases the current source bitmap and its scaled copy before anything else, so an empty
    ''' string simply clears the preview. A non-empty path is opened read-only and decoded.
    ''' CurrentCi1 stays Nothing, so the next pnlVIEW paint builds a new scaled copy. A missing file
    ''' throws from FileMode.Open after the old images are already gone.
    ''' </summary>
    WriteOnly Property Image1 As String
        Set(ByVal Value As String)
            ImageClose(CurrentBm1)
            ImageClose(CurrentCi1)

            'イメージ名指定時
            If Len(Value) <> 0 Then
                Dim fs As System.IO.FileStream
                fs = New System.IO.FileStream(Value, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                CurrentBm1 = LoadImageFromStream(fs, False, True)
                fs.Close()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Drops both cached scaled bitmaps but keeps the source bitmaps, so the next preview paint
    ''' rescales to the new size.
    ''' </summary>
    Property FormSize() As System.Drawing.Size
        Get
            Return Me.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Me.Size = Value
            PanelReSize()

            If IsNothing(CurrentCi1) = False Then CurrentCi1.Dispose()
            CurrentCi1 = Nothing

            If IsNothing(CurrentCi2) = False Then CurrentCi2.Dispose()
            CurrentCi2 = Nothing
        End Set
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' Pins the preview panel to the top-left corner and sizes it from the table layout's third
    ''' column width and second row height; the Single style values are converted to Integer.
    ''' </summary>
    Private Sub PanelReSize()
        pnlVIEW.Location = New Point(0, 0)
        pnlVIEW.Size = New Size(CsTableLayoutPanel1.ColumnStyles.Item(2).Width, CsTableLayoutPanel1.RowStyles.Item(1).Height)
    End Sub

    ''' <summary>
    ''' Releases all four preview bitmaps and every OriginalBmp entry. Each entry must carry a
    ''' stream, because Close is called on it without a null check. The array is then dropped and a
    ''' collection is forced.
    ''' </summary>
    Public Sub ImageDispose()

        ImageClose(CurrentBm1)
        ImageClose(CurrentCi1)
        ImageClose(CurrentBm2)
        ImageClose(CurrentCi2)

        If IsNothing(c_OriginalBmp) = False Then
            For i As Integer = 0 To UBound(c_OriginalBmp)
                ImageClose(c_OriginalBmp(i).SourceBmp)
                ImageClose(c_OriginalBmp(i).ThumbBmp)
                c_OriginalBmp(i).FStream.Close()
                c_OriginalBmp(i).FStream.Dispose()
            Next
        End If
        c_OriginalBmp = Nothing
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Because the combo's change handler returns unless the combo is the active control, setting
    ''' the index here does not make the parent form reload any list.
    ''' </summary>
    Public Sub InitForm(Index As Integer)
        Me.cobDISPTYPE.SelectedIndex = Index
    End Sub

#End Region

#Region "イベント"

    ''' <summary>
    ''' Fills the clipped area black, then draws the cached scaled copy centred. The copy is built
    ''' only when CurrentCi1 is Nothing, and only Image1 and FormSize clear it, not Form_Resize.
    ''' </summary>
    Private Sub pnlVIEW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlVIEW.Paint
        Dim w, h, vh, cx, cy As Integer

        e.Graphics.FillRectangle(New SolidBrush(Color.Black), e.ClipRectangle)

        '表示幅
        cx = pnlVIEW.Width

        cy = 0
        ' Vertical space kept above the image; at 0 the image may use the full panel height.
        Dim hMargin As Integer = 0
        vh = pnlVIEW.Height - hMargin

        If IsNothing(CurrentBm1) Then
            '画像無し
        Else
            ' The image is fitted to the width first, then to the height if it is too tall.
            ' Example, an 800x600 bitmap in a 400x200 panel: w=400, h=Fix(600*0.5)=300, which is
            ' over 200, so w=Fix(400*(200/300))=266 and h=200. It is then drawn at
            ' x=CInt(134/2)=67, y=0.
            If IsNothing(CurrentCi1) Then
                w = CurrentBm1.Width
                h = CurrentBm1.Height


                '横幅基準
                w = cx
                h = Fix(h * (cx / CurrentBm1.Width))

                '縦がオーバーは縦基準
                If h > vh Then
                    w = Fix(w * (vh / h))
                    h = vh
                End If

                CurrentCi1 = New System.Drawing.Bitmap(w, h)
                Dim g As Graphics = Graphics.FromImage(CurrentCi1)
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.DrawImage(CurrentBm1, 0, 0, w, h)
                g.Dispose()

            End If
            '描画領域更新
            w = CurrentCi1.Width
            h = CurrentCi1.Height
            '中央
            e.Graphics.DrawImage(CurrentCi1, CInt((cx - w) / 2), hMargin + CInt((vh - h) / 2), w, h)
        End If

    End Sub
    '外部から利用
    Public Sub ImageDisp()
        ' Refresh invalidates the preview panel and paints it at once.
        pnlVIEW.Refresh()
    End Sub
    ''' <summary>
    ''' フォーム内にフォーカスが入ったときは、先頭コントロールにフォーカスを設定する
    ''' </summary>
    ''' <param name="sender">イベント発生元のコントロール</param>
    ''' <param name="e">イベント</param>
    Private Sub Form_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Mono fires Enter again while ActiveControl is being set; setting it only when it
        ' differs ends that loop (setting the same control does nothing on .NET).
        If Me.ActiveControl IsNot CsTableLayoutPanel1 Then Me.ActiveControl = CsTableLayoutPanel1
    End Sub
    ''' <summary>
    ''' Skips the work while the control is hidden or Suspend is set, for example during
    ''' construction.
    ''' </summary>
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.Visible = False Then Exit Sub
        If Me.Suspend = True Then Exit Sub

        PanelReSize()
        ImageDisp()
    End Sub

    ''' <summary>
    ''' ルートプレビュー画面スクロールバー再設定
    ''' </summary>
    ''' <param name="count">件数</param>
    Public Sub SetRootScrollBar(Optional ByVal count As Integer = -1, Optional ByVal NewValue As Integer = -1)
        ' Builds a temporary painter set up like RootVC only to measure the full content area for
        ' count items, or for the whole list when count is -1. The scroll range is the overflow in
        ' pixels. Example: content 1000 high and bar 400 high give Maximum 600; with 6 rows in all
        ' and 2 per page, Tag=Fix(600/4)=150, the step used for a track click.
        Dim _BitmapInfo As List(Of BitmapInfo)
        Dim UForm As csCore.Forms.csXBForm = DirectCast(Me.ParentForm, csCore.Forms.csXBForm)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                _BitmapInfo = UForm.AlbumBmp
            Case 1
                _BitmapInfo = UForm.TagBmp
            Case 2
                _BitmapInfo = UForm.KeywordBmp
            Case Else
                _BitmapInfo = Nothing
        End Select

        If IsNothing(_BitmapInfo) = False Then
            Dim _PaintInfo As PaintInfo
            Dim RootViewBoardPainter As New csCore.clsViewBoardControl
            With RootViewBoardPainter
                .ViewScrollDirection = pvViewScrollDirection.Vertical
                .ViewBoardPaintCourseOption = pvViewCource.LeftToRight
                .CurrentBmp = _BitmapInfo
                .pnlViewBoard = pnlROOT
                .vsbFLP = vsbFLP_ROOT
                .ViewBoardPaintCourseOption = pvViewCource.LeftToRight
                .ViewScrollDirection = pvViewScrollDirection.Vertical
                .PCLSize = ThumbnailPCLSize
                .PCLPadding = 5
                .PCLMargin = 0

                If count <> -1 Then
                    _PaintInfo = .GetPaintFullArea(count, 0)
                Else
                    '全パネル数サイズ
                    _PaintInfo = .GetPaintFullArea(_BitmapInfo.Count, 0)
                End If


                'スクロールバー設定
                vsbFLP_ROOT.Value = 0
                ' When everything fits in the bar's height, the bar is disabled with Maximum 0,
                ' which the wheel handler reads as nothing to scroll.
                If _PaintInfo.FullArea.Height > vsbFLP_ROOT.Height Then
                    Dim ScrollMax As Integer = 0
                    ScrollMax += _PaintInfo.FullArea.Height - vsbFLP_ROOT.Height

                    vsbFLP_ROOT.Maximum = ScrollMax

                    ' Guards the division when the row counts match even though the pixel height
                    ' overflows; Tag then holds the whole range, so one page step jumps to an end.
                    If _PaintInfo.FullRowCount - _PaintInfo.PageRowCount <> 0 Then
                        vsbFLP_ROOT.Tag = Fix(vsbFLP_ROOT.Maximum / (_PaintInfo.FullRowCount - _PaintInfo.PageRowCount))
                    Else
                        vsbFLP_ROOT.Tag = Fix(vsbFLP_ROOT.Maximum)
                    End If

                    ' With LargeChange 1, the highest value reachable by the user is Maximum
                    ' itself, and paging is done by the Scroll handler through Tag.
                    vsbFLP_ROOT.LargeChange = 1
                    vsbFLP_ROOT.SmallChange = 1
                    vsbFLP_ROOT.Enabled = True


                    ' -1 keeps the bar at the top; a requested position past the new range is
                    ' clamped to Maximum.
                    If NewValue <> -1 Then
                        If vsbFLP_ROOT.Maximum < NewValue Then
                            vsbFLP_ROOT.Value = vsbFLP_ROOT.Maximum
                        Else
                            vsbFLP_ROOT.Value = NewValue
                        End If
                    End If


                Else
                    vsbFLP_ROOT.Maximum = 0
                    vsbFLP_ROOT.Enabled = False
                End If
            End With
        Else
            vsbFLP_ROOT.Maximum = 0
            vsbFLP_ROOT.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same calculation as SetRootScrollBar over the file lists, but count goes to GetPaintFullArea
    ''' as given, with no fallback to the list size when it is -1 and no check that a list was
    ''' chosen.
    ''' </summary>
    Public Sub SetThumbnailScrollBar(Optional ByVal count As Integer = -1, Optional ByVal NewValue As Integer = -1)
        Dim _BitmapInfo As List(Of BitmapInfo)
        Dim UForm As csCore.Forms.csXBForm = DirectCast(Me.ParentForm, csCore.Forms.csXBForm)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                _BitmapInfo = UForm.AlbumFileBmp
            Case 1
                _BitmapInfo = UForm.TagFileBmp
            Case 2
                _BitmapInfo = UForm.KeywordFileBmp
            Case Else
                _BitmapInfo = Nothing
        End Select

        Dim _PaintInfo As csCore.PaintInfo
        Dim ThumbnailViewBoardPainter As New csCore.clsViewBoardControl
        With ThumbnailViewBoardPainter
            .CurrentBmp = _BitmapInfo
            .pnlViewBoard = pnlTHUMBNAIL
            .vsbFLP = vsbFLP_THUMBNAIL
            .ViewBoardPaintCourseOption = pvViewCource.LeftToRight
            .ViewScrollDirection = pvViewScrollDirection.Vertical
            .PCLSize = ThumbnailPCLSize
            .PCLPadding = 5
            .PCLMargin = 0

            '全パネル数サイズ
            _PaintInfo = .GetPaintFullArea(count, 0)


            'スクロールバー設定
            vsbFLP_THUMBNAIL.Value = 0
            If _PaintInfo.FullArea.Height > vsbFLP_THUMBNAIL.Height Then
                Dim ScrollMax As Integer = 0
                ScrollMax += _PaintInfo.FullArea.Height - vsbFLP_THUMBNAIL.Height

                vsbFLP_THUMBNAIL.Maximum = ScrollMax

                If _PaintInfo.FullRowCount - _PaintInfo.PageRowCount <> 0 Then
                    vsbFLP_THUMBNAIL.Tag = Fix(vsbFLP_THUMBNAIL.Maximum / (_PaintInfo.FullRowCount - _PaintInfo.PageRowCount))
                Else
                    vsbFLP_THUMBNAIL.Tag = Fix(vsbFLP_THUMBNAIL.Maximum)
                End If
                vsbFLP_THUMBNAIL.LargeChange = 1
                vsbFLP_THUMBNAIL.SmallChange = 1
                vsbFLP_THUMBNAIL.Enabled = True


                If NewValue <> -1 Then
                    If vsbFLP_THUMBNAIL.Maximum < NewValue Then
                        vsbFLP_THUMBNAIL.Value = vsbFLP_THUMBNAIL.Maximum
                    Else
                        vsbFLP_THUMBNAIL.Value = NewValue
                    End If
                End If

            Else
                vsbFLP_THUMBNAIL.Maximum = 0
                vsbFLP_THUMBNAIL.Enabled = False
            End If

        End With
    End Sub
    ''' <summary>
    ''' ファイルの一覧でマウスクリック時に発生する
    ''' </summary>
    Private Sub pnlTHUMBNAIL_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlTHUMBNAIL.MouseClick
        ' コントロールがクリックされたときにフォーカスを取得できるように設定
        Me.ActiveControl = pnlTHUMBNAIL
        Dim _BitmapInfo As List(Of BitmapInfo)
        ' Hit-tests against the rectangles stored by the last thumbnail paint; -1 means no item
        ' lies under the pointer.
        Dim Index As Integer = GetClickablePictureIndex(hasBmpRect_Thumb, e)
        If Index = -1 Then Exit Sub
        Dim UForm As csCore.Forms.csXBForm = DirectCast(Me.ParentForm, csCore.Forms.csXBForm)

        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                _BitmapInfo = UForm.AlbumFileBmp
            Case 1
                _BitmapInfo = UForm.TagFileBmp
            Case 2
                _BitmapInfo = UForm.KeywordFileBmp
            Case Else
                _BitmapInfo = Nothing
        End Select

        ' Every item, the clicked one included, has Checked cleared, and the list is redrawn
        ' before the file loads.
        If IsNothing(_BitmapInfo) = False Then
            'その他のアイテムは非選択にする。
            '他の選択アイテムはすべてクリアする。
            For i As Integer = 0 To _BitmapInfo.Count - 1
                _BitmapInfo(i).Checked = False
            Next

            pnlTHUMBNAIL.Refresh()
            ' The path is folder plus "/" plus file name; assigning Image1 releases the previous
            ' preview, and the refresh then scales and shows the new one.
            Image1 = _BitmapInfo(Index).FileInfo.FolderPath & "/" & _BitmapInfo(Index).FileInfo.FileName
            pnlVIEW.Refresh()
        End If
    End Sub

    Public Sub RootPanelRefresh()
        pnlROOT.Refresh()
    End Sub

    ''' <summary>
    ''' ルートプレビュー画面スクロールバーイベント
    ''' </summary>
    Private Sub vsbFLP_ROOT_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP_ROOT.Scroll
        ' Clicks in the track are remapped to a row-sized step taken from Tag and clamped to
        ' 0..Maximum. NewValue arrives already moved by LargeChange (1), so the real move is
        ' Tag+1: from Value 300 with Tag 150, NewValue comes in as 299 and leaves as 149.
        If e.Type = ScrollEventType.LargeDecrement Then
            '-
            If (e.NewValue - Val(vsbFLP_ROOT.Tag)) >= 0 Then
                e.NewValue -= vsbFLP_ROOT.Tag
            Else
                e.NewValue = 0
            End If
        End If

        If e.Type = ScrollEventType.LargeIncrement Then
            '+
            If (e.NewValue + Val(vsbFLP_ROOT.Tag)) <= vsbFLP_ROOT.Maximum Then
                e.NewValue += vsbFLP_ROOT.Tag
            Else
                e.NewValue = vsbFLP_ROOT.Maximum
            End If

        End If

        ''垂直スクロール処理
        pnlROOT.Refresh()

    End Sub
    ''' <summary>
    ''' ファイルの一覧でマウスクリック時に発生する
    ''' </summary>
    Private Sub pnlROOT_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlROOT.MouseClick
        ' コントロールがクリックされたときにフォーカスを取得できるように設定
        Me.ActiveControl = pnlROOT
        Dim _BitmapInfo As List(Of BitmapInfo)
        ' Hit-tests against the rectangles stored by the last root paint.
        Dim Index As Integer = GetClickablePictureIndex(hasBmpRect_Root, e)
        If Index = -1 Then Exit Sub

        ' The preview is cleared as soon as an item is hit, even if no list is chosen for the
        ' current index.
        Image1 = ""
        Dim UForm As csCore.Forms.csXBForm = DirectCast(Me.ParentForm, csCore.Forms.csXBForm)

        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                _BitmapInfo = UForm.AlbumBmp
            Case 1
                _BitmapInfo = UForm.TagBmp
            Case 2
                _BitmapInfo = UForm.KeywordBmp
            Case Else
                _BitmapInfo = Nothing
        End Select

        ' The parent form is asked to load files by album id for albums, or by the item text for
        ' tags and keywords; the thumbnail pane then draws from the matching file list.
        If IsNothing(_BitmapInfo) = False Then
            'その他のアイテムは非選択にする。
            '他の選択アイテムはすべてクリアする。
            For i As Integer = 0 To _BitmapInfo.Count - 1
                _BitmapInfo(i).Checked = False
            Next

            '表示アルバム決定
            Select Case cobDISPTYPE.SelectedIndex
                Case 0
                    UForm.DispAlbumFile(_BitmapInfo(Index).FileInfo.AlbumId, False)
                Case 1
                    UForm.DispTagFile(_BitmapInfo(Index).Text, False)
                Case 2
                    UForm.DispKeywordFile(_BitmapInfo(Index).Text, False)
            End Select

        End If

        ' The root pane is redrawn whether or not a list was found.
        pnlROOT.Refresh()

    End Sub

    ''' <summary>
    ''' Reconfigures the shared root painter on every paint. It hands over the previous hit table
    ''' and stores the updated one, so the next click tests against what was actually drawn.
    ''' </summary>
    Private Sub pnlROOT_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlROOT.Paint
        Dim _BitmapInfo As List(Of BitmapInfo)
        Dim UForm As csCore.Forms.csXBForm = DirectCast(Me.ParentForm, csCore.Forms.csXBForm)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                _BitmapInfo = UForm.AlbumBmp
            Case 1
                _BitmapInfo = UForm.TagBmp
            Case 2
                _BitmapInfo = UForm.KeywordBmp
            Case Else
                _BitmapInfo = Nothing
        End Select

        If IsNothing(_BitmapInfo) = False Then
            With RootVC
                .CurrentBmp = _BitmapInfo
                .pnlViewBoard = pnlROOT
                .vsbFLP = vsbFLP_ROOT
                .ViewBoardPaintCourseOption = pvViewCource.LeftToRight
                .ViewScrollDirection = pvViewScrollDirection.Vertical
                .PCLSize = ThumbnailPCLSize
                .PCLPadding = 5
                .PCLMargin = 0
                .isThumbBitmapMemory = xbThumbnailBitmapMemory.yes
                .ImageSourceOption = xbImageSource.thumbnail
                .ASync = False

                .hasBmpRect = Me.hasBmpRect_Root
                .e = e

                Call .Paint(-1)
                Me.hasBmpRect_Root = .hasBmpRect
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the root paint, with extra list padding, transparent cell backgrounds, black
    ''' borders and a pink selection colour; the returned hit table feeds pnlTHUMBNAIL_MouseClick.
    ''' </summary>
    Private Sub pnlTHUMBNAIL_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTHUMBNAIL.Paint
        Dim _BitmapInfo As List(Of BitmapInfo)
        Dim UForm As csCore.Forms.csXBForm = DirectCast(Me.ParentForm, csCore.Forms.csXBForm)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                _BitmapInfo = UForm.AlbumFileBmp
            Case 1
                _BitmapInfo = UForm.TagFileBmp
            Case 2
                _BitmapInfo = UForm.KeywordFileBmp
            Case Else
                _BitmapInfo = Nothing
        End Select

        If IsNothing(_BitmapInfo) = False Then
            With ThumbnialVC
                .CurrentBmp = _BitmapInfo
                .pnlViewBoard = pnlTHUMBNAIL
                .vsbFLP = vsbFLP_THUMBNAIL
                .ViewBoardPaintCourseOption = pvViewCource.LeftToRight
                .ViewScrollDirection = pvViewScrollDirection.Vertical
                .ViewBoardPaddingLeft = 0
                .ViewBoardPaddingTop = 5
                .ViewBoardPaddingRight = 0
                .ViewBoardPaddingBottom = 5
                .PCLSize = ThumbnailPCLSize
                .PCLPadding = 5
                .PCLMargin = 0
                .PCLBackColor = Color.Transparent
                .PCLBackColorOpacityOption = False
                .PCLBackColorOpacityValue = 100

                .PCLBorderColor = GetColor("000000")
                .PCLBorderColorOption = "2"

                .PCLSelectBackColor = GetColor("FFC0CB")

                .isThumbBitmapMemory = xbThumbnailBitmapMemory.yes
                .ImageSourceOption = xbImageSource.thumbnail
                .ASync = False

                .hasBmpRect = Me.hasBmpRect_Thumb
                .e = e


                Call .Paint(-1)
                Me.hasBmpRect_Thumb = .hasBmpRect

            End With
        End If
    End Sub
    ''' <summary>
    ''' ファイル一覧スクロールバーイベント
    ''' </summary>
    Private Sub vsbFLP_THUMBNAIL_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP_THUMBNAIL.Scroll
        ' Same page-step remapping as the root bar, using this bar's Tag.
        If e.Type = ScrollEventType.LargeDecrement Then
            '-
            If (e.NewValue - Val(vsbFLP_THUMBNAIL.Tag)) >= 0 Then
                e.NewValue -= vsbFLP_THUMBNAIL.Tag
            Else
                e.NewValue = 0
            End If
        End If

        If e.Type = ScrollEventType.LargeIncrement Then
            '+
            If (e.NewValue + Val(vsbFLP_THUMBNAIL.Tag)) <= vsbFLP_THUMBNAIL.Maximum Then
                e.NewValue += vsbFLP_THUMBNAIL.Tag
            Else
                e.NewValue = vsbFLP_THUMBNAIL.Maximum
            End If

        End If

        ''垂直スクロール処理
        pnlTHUMBNAIL.Refresh()
        ' Gives focus back to the thumbnail panel after using the scroll bar.
        Me.ActiveControl = pnlTHUMBNAIL
    End Sub
    ''' <summary>
    ''' Scrolls the pane under the mouse cursor, not the focused one, by one 160-pixel cell per
    ''' event whatever the size of Delta. The value is clamped at 0 and at Maximum. Example: Value
    ''' 100 with a positive Delta gives 0, because 100 is less than 160.
    ''' </summary>
    Private Sub CsTableLayoutPanel1_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CsTableLayoutPanel1.MouseWheel
        Dim ctrl As Control = CsTableLayoutPanel1.GetChildAtPoint(CsTableLayoutPanel1.PointToClient(Cursor.Position))
        If IsNothing(ctrl) Then Exit Sub
        Dim tempTHUMBNAILPCLSize As Integer = ThumbnailPCLSize
        Select Case ctrl.Name
            Case pnlROOT.Name
                ' Maximum 0 is what the scroll-bar setup writes when nothing overflows, so the
                ' wheel does nothing.
                If vsbFLP_ROOT.Maximum = 0 Then Exit Sub
                Select Case Math.Sign(e.Delta)
                    Case 1 ' マウス手前回転
                        If vsbFLP_ROOT.Value >= tempTHUMBNAILPCLSize Then
                            vsbFLP_ROOT.Value -= tempTHUMBNAILPCLSize
                        Else
                            vsbFLP_ROOT.Value -= vsbFLP_ROOT.Value
                        End If
                    Case -1 ' マウス奥回転
                        If vsbFLP_ROOT.Value + tempTHUMBNAILPCLSize <= vsbFLP_ROOT.Maximum Then
                            vsbFLP_ROOT.Value += tempTHUMBNAILPCLSize
                        Else
                            vsbFLP_ROOT.Value = vsbFLP_ROOT.Maximum
                        End If
                End Select
                pnlROOT.Refresh()
            Case pnlTHUMBNAIL.Name
                If vsbFLP_THUMBNAIL.Maximum = 0 Then Exit Sub
                Select Case Math.Sign(e.Delta)
                    Case 1 ' マウス手前回転
                        If vsbFLP_THUMBNAIL.Value >= tempTHUMBNAILPCLSize Then
                            vsbFLP_THUMBNAIL.Value -= tempTHUMBNAILPCLSize
                        Else
                            vsbFLP_THUMBNAIL.Value -= vsbFLP_THUMBNAIL.Value
                        End If
                    Case -1 ' マウス奥回転
                        If vsbFLP_THUMBNAIL.Value + tempTHUMBNAILPCLSize <= vsbFLP_THUMBNAIL.Maximum Then
                            vsbFLP_THUMBNAIL.Value += tempTHUMBNAILPCLSize
                        Else
                            vsbFLP_THUMBNAIL.Value = vsbFLP_THUMBNAIL.Maximum
                        End If
                End Select
                pnlTHUMBNAIL.Refresh()
        End Select
    End Sub
    ''' <summary>
    ''' Acts only on user changes, when the combo holds focus. It reloads the root list for the new
    ''' type, then empties the thumbnail state and scroll bar and clears the preview, since they
    ''' belonged to the old type.
    ''' </summary>
    Private Sub cobDISPTYPE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cobDISPTYPE.SelectedIndexChanged
        If Me.ActiveControl IsNot sender Then Exit Sub
        Dim UForm As csCore.Forms.csXBForm = DirectCast(Me.ParentForm, csCore.Forms.csXBForm)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                UForm.DispAlbum(False)
                pnlROOT.Refresh()
            Case 1
                UForm.DispTag(False)
                pnlROOT.Refresh()
            Case 2
                UForm.DispKeyword(False)
                pnlROOT.Refresh()
        End Select

        'サムネイルは一度クリアする
        Me.ThumbnailBmp = Nothing

        'サムネイル用スクロールバークリア
        vsbFLP_THUMBNAIL.Value = 0
        vsbFLP_THUMBNAIL.Maximum = 0
        vsbFLP_THUMBNAIL.Enabled = False

        pnlTHUMBNAIL.Refresh()

        'イメージ
        Image1 = ""
        pnlVIEW.Refresh()

    End Sub
#End Region

#Region "構造定義"

    Private c_FolderPath As String
    Private c_FileName As String
    ''' <summary>
    ''' CurrentBm1 is the loaded preview source and CurrentCi1 its scaled copy cached for painting;
    ''' the second pair is only released here.
    ''' </summary>
    Private CurrentBm1, CurrentCi1, CurrentBm2, CurrentCi2 As System.Drawing.Bitmap
    ''' <summary>
    ''' Cell size in pixels for both list panes, also used as the mouse-wheel step.
    ''' </summary>
    Private Const ThumbnailPCLSize As Integer = 160
    Private c_Index As Integer
    Private ThumbnailBmp() As BitmapInfo
    ''' <summary>
    ''' Hit tables written back by the two Paint handlers and read by the two click handlers;
    ''' Nothing until the first paint.
    ''' </summary>
    Private hasBmpRect_Root As Hashtable
    Private hasBmpRect_Thumb As Hashtable
    Private c_ViewBoardPaintMode As String
    Private c_ViewMode As pvViewMode
    Private c_ViewStyle As pvViewStyle
    Private c_ViewCource As pvViewCource
    Private c_ViewScrollMode As String
    Private c_ViewPosition As pvViewPosition
    Private c_ZoomRatio As Single


    Private c_OriginalBmp() As BitmapInfo
    Private c_hasBmpRect As Hashtable
    Private c_Processing As Boolean
    Private c_Suspend As Boolean

#End Region

End Class
