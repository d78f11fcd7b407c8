' Shows a three-pane browser: pnlROOT lists the album, tag or keyword entries chosen in
' cobDISPTYPE, pnlTHUMBNAIL lists the files of the clicked entry, and pnlVIEW shows the clicked
' file scaled to fit. The lists themselves live on the parent csXBForm. Clicking a root entry asks
' the parent to fill the file list, and clicking a thumbnail loads that file through Image1. Each
' list panel paints through its own clsViewBoardControl and keeps the hit rectangles it returns,
' and the click handlers test clicks against those. Both vertical scroll bars hold pixel offsets:
' SetRootScrollBar and SetThumbnailScrollBar size them, the Scroll and MouseWheel handlers move
' them, and each move repaints its panel.
Imports System.IO
Imports csCore
Imports csCore.Forms
Public Class PreviewView
    Dim c_FolderPath As String
    Dim c_FileName As String
    ''' <summary>
    ''' CurrentBm1 holds the decoded file shown in pnlVIEW, and CurrentCi1 caches it scaled to the
    ''' panel. pnlVIEW_Paint rebuilds CurrentCi1 whenever it is Nothing, so any code that changes
    ''' the panel size or the image must drop CurrentCi1, or a stale size is drawn.
    ''' </summary>
    Dim CurrentBm1 As Bitmap
    Dim CurrentCi1 As Bitmap
    Dim CurrentBm2 As Bitmap
    Dim CurrentCi2 As Bitmap
    ''' <summary>
    ''' Cell size in pixels for the items of both list panels; the mouse wheel also scrolls by
    ''' exactly this many pixels per notch.
    ''' </summary>
    Const ThumbnailPCLSize As Integer = 160
    Dim c_Index As Integer
    ''' <summary>
    ''' Bitmaps with their source streams; ImageDispose closes every bitmap and stream held here and
    ''' then drops the array.
    ''' </summary>
    Public Property OriginalBmp() As BitmapInfo()
        Get
            Return c_OriginalBmp
        End Get
        Set(ByVal value() As BitmapInfo)
            c_OriginalBmp = value
        End Set
    End Property
    Public Property Index() As Integer
        Get
            Return c_Index
        End Get
        Set(ByVal value As Integer)
            c_Index = value
        End Set
    End Property
    ''' <summary>
    ''' Backs c_hasBmpRect only; the panels hit-test against their own maps in hasBmpRect_Root and
    ''' hasBmpRect_Thumb.
    ''' </summary>
    Public Property hasBmpRect() As Hashtable
        Get
            Return Me.c_hasBmpRect
        End Get
        Set(ByVal value As Hashtable)
            Me.c_hasBmpRect = value
        End Set
    End Property
    Public Property Processing() As Boolean
        Get
            Return c_Processing
        End Get
        Set(ByVal value As Boolean)
            c_Processing = value
        End Set
    End Property
    ''' <summary>
    ''' While True, Form_Resize returns at once; the constructor holds it True around
    ''' InitializeComponent.
    ''' </summary>
    Public Property Suspend() As Boolean
        Get
            Return c_Suspend
        End Get
        Set(ByVal value As Boolean)
            Me.c_Suspend = value
        End Set
    End Property
    Public WriteOnly Property Image1() As String
        Set(ByVal value As String)

            ' The old image and its scaled copy are always passed to ImageClose first, so an empty
            ' string leaves nothing new loaded.
            Call ImageClose(CurrentBm1)
            Call ImageClose(CurrentCi1)
            If Len(value) <> 0 Then
                Dim fs As New FileStream(value, FileMode.Open, FileAccess.Read)
                Dim img As Image = Image.FromStream(fs)
                ' An Image from Image.FromStream needs its stream kept open, so the pixels are
                ' copied into a new Bitmap; after that the Image and the file stream can be closed
                ' at once.
                CurrentBm1 = New Bitmap(img)
                img.Dispose()
                fs.Close()
            End If
        End Set
    End Property
    Public Property FormSize() As Size
        Get
            Return Me.Size
        End Get
        Set(ByVal value As Size)
            ' After the resize both scaled caches are disposed and set to Nothing, so the next
            ' paint scales again to the new panel size.
            Me.Size = value
            Call PanelReSize()

            If IsNothing(CurrentCi1) = False Then
                CurrentCi1.Dispose()
            End If
            CurrentCi1 = Nothing
            If IsNothing(CurrentCi2) = False Then
                CurrentCi2.Dispose()
            End If
            CurrentCi2 = Nothing
        End Set
    End Property
    Private Sub PanelReSize()
        pnlVIEW.Location = New Point(0, 0)
        ' pnlVIEW takes the width of column 2 and the height of row 1 from the table layout
        ' styles, not from the cell's measured size.
        pnlVIEW.Size = New Size(CsTableLayoutPanel1.ColumnStyles(2).Width, CsTableLayoutPanel1.RowStyles(1).Height)
    End Sub
    ''' <summary>
    ''' Releases the four preview bitmaps, then each OriginalBmp entry's source and thumbnail
    ''' bitmaps and its file stream, and finally forces a garbage collection so the memory is freed
    ''' at once.
    ''' </summary>
    Sub ImageDispose()
        Call ImageClose(CurrentBm1)
        Call ImageClose(CurrentCi1)
        Call ImageClose(CurrentBm2)
        Call ImageClose(CurrentCi2)

        If IsNothing(c_OriginalBmp) = False Then
            For i As Integer = 0 To UBound(c_OriginalBmp)
                Call ImageClose(c_OriginalBmp(i).SourceBmp)
                Call ImageClose(c_OriginalBmp(i).ThumbBmp)
                c_OriginalBmp(i).FStream.Close()
                c_OriginalBmp(i).FStream.Dispose()
            Next
        End If
        c_OriginalBmp = Nothing
        GC.Collect()
    End Sub

#Region "プロパティ"
    Dim RootVC As New clsViewBoardControl
    Dim ThumbnialVC As New clsViewBoardControl
    Dim hasBmpRect_Root As Hashtable
    Dim hasBmpRect_Thumb As Hashtable

    '///////////////////////////////////////////////////////////
    '//   変数宣言
    '///////////////////////////////////////////////////////////
    Dim c_ViewBoardPaintMode As String          '表示モード（サムネイル、画像詳細）
    Dim c_ViewMode As pvViewMode                '表示モード（表示モード）
    Dim c_ViewStyle As pvViewStyle              '表示モード（表示方法）
    Dim c_ViewCource As pvViewCource            '表示モード（表示順序）
    Dim c_ViewScrollMode As String              '表示モード（スクロールモード）
    Dim c_ViewPosition As pvViewPosition        '表示モード（追加位置）

    Dim c_ZoomRatio As Single                    'ＰＩＣＴＢＯＸ拡大率
    Dim c_OriginalBmp() As BitmapInfo       'もとのビットマップ データ（ストリームをカプセル化）
    Dim c_hasBmpRect As Hashtable

    Dim c_Processing As Boolean              '処理中フラグ
    Dim c_Suspend As Boolean                 '処理一時停止フラグ
#End Region
    Sub New()

        ' Resize events raised while the designer code lays out the form find Suspend True and are
        ' ignored, so PanelReSize never runs on half-built controls.
        Suspend = True
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' ダブルバッファ
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        ' 再描画をより滑らかするスタイル
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.Selectable, True)
        ' Opaque stops the form painting its own background; pnlVIEW_Paint fills black itself.
        Me.SetStyle(ControlStyles.Opaque, True)
        Suspend = False

    End Sub
    Sub InitForm(ByVal Index As Integer)
        ' SelectedIndexChanged exits unless the combo box is the active control, so setting the
        ' index here does not make the parent reload any list.
        cobDISPTYPE.SelectedIndex = Index
    End Sub
    Private Sub pnlVIEW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlVIEW.Paint
        Dim Width As Integer
        Dim Height As Integer

        ' The black fill comes first, so with no image, or around a scaled image that does not
        ' fill the panel, the area shows black.
        e.Graphics.FillRectangle(Brushes.Black, e.ClipRectangle)
        Width = pnlVIEW.Width       '表示幅
        Height = pnlVIEW.Height    '表示高さ
        Dim v_IMGWIDTH As Integer
        Dim v_IMGHEIGHT As Integer
        If IsNothing(CurrentBm1) Then
            Exit Sub
        End If
        If IsNothing(CurrentCi1) Then
            v_IMGWIDTH = CurrentBm1.Width
            v_IMGHEIGHT = CurrentBm1.Height
            'イメージサイズを表示エリアに合わせる
            v_IMGWIDTH = Width
            ' The image is first fitted to the panel width and then shrunk to the panel height if
            ' too tall, keeping its aspect ratio; for example, a 1000x2000 image in an 800x600
            ' panel gives 800x1600, and because 1600 > 600 it becomes Fix(800*600/1600)=300 wide
            ' by 600 high. Small images are enlarged the same way: 200x100 becomes 800x400.
            v_IMGHEIGHT = Fix(v_IMGHEIGHT * (Width / CurrentBm1.Width))
            If v_IMGHEIGHT > Height Then
                v_IMGWIDTH = Fix(v_IMGWIDTH * (Height / v_IMGHEIGHT))
                v_IMGHEIGHT = Height
            End If
            CurrentCi1 = New Bitmap(v_IMGWIDTH, v_IMGHEIGHT)
            Dim g As Graphics = Graphics.FromImage(CurrentCi1)
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(CurrentBm1, 0, 0, v_IMGWIDTH, v_IMGHEIGHT)
            g.Dispose()
        End If
        v_IMGWIDTH = CurrentCi1.Width
        v_IMGHEIGHT = CurrentCi1.Height
        'イメージを描画する
        e.Graphics.DrawImage(CurrentCi1, CInt((Width - v_IMGWIDTH) / 2), CInt((Height - v_IMGHEIGHT) / 2), v_IMGWIDTH, v_IMGHEIGHT)


    End Sub
    Sub ImageDisp()
        pnlVIEW.Refresh()
    End Sub

    Private Sub Form_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Focus goes to the table panel, whose MouseWheel handler scrolls the list under the
        ' cursor.
        ' Mono fires Enter again while ActiveControl is being set; setting it only when it
        ' differs ends that loop (setting the same control does nothing on .NET).
        If Me.ActiveControl IsNot CsTableLayoutPanel1 Then Me.ActiveControl = CsTableLayoutPanel1
    End Sub

    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Resize

        If Me.Visible = False Then
            Exit Sub
        End If
        If Suspend Then
            Exit Sub
        End If

        ' Drops the scaled cache before refreshing, so pnlVIEW_Paint rescales to the new panel
        ' size.
        Call PanelReSize()
        Call ImageClose(CurrentCi1)

        ImageDisp()

    End Sub

    ''' <summary>
    ''' Picks the root list for the current display type, measures its full laid-out area with a
    ''' throwaway clsViewBoardControl configured like RootVC, and sets vsbFLP_ROOT so its Value is a
    ''' pixel offset from 0 to the overflow height.
    ''' </summary>
    Public Sub SetRootScrollBar(Optional ByVal count As Integer = -1, Optional ByVal NewValue As Integer = -1)
        Dim parentform As csXBForm = Me.ParentForm

        Dim Bms As List(Of BitmapInfo)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                Bms = parentform.AlbumBmp
            Case 1
                Bms = parentform.TagBmp
            Case 2
                Bms = parentform.KeywordBmp
            Case Else
                Bms = Nothing
        End Select
        If IsNothing(Bms) = False Then
            Dim vc As New clsViewBoardControl
            Dim PI As PaintInfo
            vc.ViewScrollDirection = pvViewScrollDirection.VERTICAL
            vc.ViewBoardPaintCourseOption = pvViewCource.LeftToRight
            vc.CurrentBmp = Bms
            vc.pnlViewBoard = pnlROOT
            vc.vsbFLP = vsbFLP_ROOT
            vc.ViewBoardPaintCourseOption = pvViewCource.LeftToRight
            vc.ViewScrollDirection = pvViewScrollDirection.VERTICAL
            vc.PCLSize = ThumbnailPCLSize
            vc.PCLPadding = 5
            vc.PCLMargin = 0
            ' count = -1 means measure the whole list; any other value measures that many items.
            If count <> -1 Then
                PI = vc.GetPaintFullArea(count, 0)
            Else
                PI = vc.GetPaintFullArea(Bms.Count, 0)
            End If

            ' The position restarts at the top unless NewValue gives another one.
            vsbFLP_ROOT.Value = 0
            If PI.FullArea.Height > vsbFLP_ROOT.Height Then
                '垂直方向スクロールの時
                Dim SetMaximum As Integer = 0
                ' Maximum is the hidden height in pixels: for example, a full area 1700 high with
                ' a scroll bar 500 high gives Maximum 1200.
                SetMaximum += PI.FullArea.Height - vsbFLP_ROOT.Height
                vsbFLP_ROOT.Maximum = SetMaximum
                If PI.FullRowCount - PI.PageRowCount <> 0 Then
                    ' Tag stores the pixel step for one page scroll: with Maximum 1200,
                    ' FullRowCount 10 and PageRowCount 3 it is Fix(1200/7)=171. When all rows fit
                    ' in one page, the whole Maximum is used.
                    vsbFLP_ROOT.Tag = Fix(vsbFLP_ROOT.Maximum / (PI.FullRowCount - PI.PageRowCount))
                Else
                    vsbFLP_ROOT.Tag = Fix(vsbFLP_ROOT.Maximum)
                End If
                ' With the change sizes at 1 the thumb can reach Maximum, and page clicks are
                ' widened to the Tag step in vsbFLP_ROOT_Scroll.
                vsbFLP_ROOT.LargeChange = 1
                vsbFLP_ROOT.SmallChange = 1
                vsbFLP_ROOT.Enabled = True
                ' A requested position beyond Maximum is clamped to Maximum; for example, NewValue
                ' 1500 with Maximum 1200 gives 1200.
                If NewValue <> -1 Then
                    If vsbFLP_ROOT.Maximum < NewValue Then
                        vsbFLP_ROOT.Value = vsbFLP_ROOT.Maximum
                    Else
                        vsbFLP_ROOT.Value = NewValue
                    End If
                End If
            Else
                ' Everything fits, so the bar is disabled with nothing to scroll; the MouseWheel
                ' handler also tests for Maximum 0.
                vsbFLP_ROOT.Maximum = 0
                vsbFLP_ROOT.Enabled = False
            End If
        Else
            vsbFLP_ROOT.Maximum = 0
            vsbFLP_ROOT.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same sizing as SetRootScrollBar but for the file list in pnlTHUMBNAIL; here count is passed
    ''' to GetPaintFullArea unchanged.
    ''' </summary>
    Public Sub SetThumbnailScrollBar(Optional ByVal count As Integer = -1, Optional ByVal NewValue As Integer = -1)
        Dim parentform As csXBForm = Me.ParentForm
        Dim Bms As List(Of BitmapInfo)

        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                Bms = parentform.AlbumFileBmp
            Case 1
                Bms = parentform.TagFileBmp
            Case 2
                Bms = parentform.KeywordFileBmp
            Case Else
                Bms = Nothing
        End Select
        Dim vc As New clsViewBoardControl
        Dim PI As PaintInfo
        vc.CurrentBmp = Bms
        vc.pnlViewBoard = pnlTHUMBNAIL
        vc.vsbFLP = vsbFLP_THUMBNAIL
        vc.ViewBoardPaintCourseOption = pvViewCource.LeftToRight
        vc.ViewScrollDirection = pvViewScrollDirection.VERTICAL
        vc.PCLSize = ThumbnailPCLSize
        vc.PCLPadding = 5
        vc.PCLMargin = 0
        PI = vc.GetPaintFullArea(count, 0)

        ' Same pixel rules as the root bar: Maximum is the overflow height, Tag the page step and
        ' NewValue clamped to Maximum.
        vsbFLP_THUMBNAIL.Value = 0
        If PI.FullArea.Height > vsbFLP_THUMBNAIL.Height Then
            '垂直方向スクロールの時
            Dim SetMaximum As Integer = 0
            SetMaximum += PI.FullArea.Height - vsbFLP_THUMBNAIL.Height
            vsbFLP_THUMBNAIL.Maximum = SetMaximum
            If PI.FullRowCount - PI.PageRowCount <> 0 Then
                vsbFLP_THUMBNAIL.Tag = Fix(vsbFLP_THUMBNAIL.Maximum / (PI.FullRowCount - PI.PageRowCount))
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


    End Sub

    ''' <summary>
    ''' Uses the hit rectangles kept from the last pnlTHUMBNAIL_Paint, so the index matches what is
    ''' on screen; -1 means the click hit no item.
    ''' </summary>
    Private Sub pnlTHUMBNAIL_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTHUMBNAIL.MouseClick
        Me.ActiveControl = pnlTHUMBNAIL
        Dim kk As Integer = GetClickablePictureIndex(hasBmpRect_Thumb, e)
        If kk = -1 Then
            Exit Sub
        End If

        Dim parentform As csXBForm = Me.ParentForm
        Dim Bms As List(Of BitmapInfo)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                Bms = parentform.AlbumFileBmp
            Case 1
                Bms = parentform.TagFileBmp
            Case 2
                Bms = parentform.KeywordFileBmp
            Case Else
                Bms = Nothing
        End Select
        If IsNothing(Bms) = False Then
            ' Clears Checked on every file item before repainting the list, then loads the clicked
            ' file into the preview.
            For j As Integer = 0 To Bms.Count - 1
                Bms(j).Checked = False
            Next
            Me.pnlTHUMBNAIL.Refresh()
            ' The full path is built from FolderPath and FileName with a slash between them.
            Image1 = Bms(kk).FileInfo.FolderPath & "/" & Bms(kk).FileInfo.FileName
            Me.pnlVIEW.Refresh()
        End If
    End Sub
    Public Sub RootPanelRefresh()
        pnlROOT.Refresh()
    End Sub
    Private Sub vsbFLP_ROOT_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP_ROOT.Scroll

        ' A page click moves the proposed value a further Tag pixels, clamped to the range 0 to
        ' Maximum; for example, with Tag 171 and a proposed 100, paging up gives 0.
        If e.Type = ScrollEventType.LargeDecrement Then
            If (e.NewValue - Val(vsbFLP_ROOT.Tag)) >= 0 Then
                e.NewValue -= vsbFLP_ROOT.Tag
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If (e.NewValue + Val(vsbFLP_ROOT.Tag)) <= vsbFLP_ROOT.Maximum Then
                e.NewValue += vsbFLP_ROOT.Tag
            Else
                e.NewValue = vsbFLP_ROOT.Maximum
            End If
        End If
        pnlROOT.Refresh()
    End Sub
    ''' <summary>
    ''' Hit-tests the click against the map kept from the last pnlROOT_Paint; -1 means no entry was
    ''' hit.
    ''' </summary>
    Private Sub pnlROOT_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlROOT.MouseClick
        Me.ActiveControl = pnlROOT
        Dim kk As Integer = GetClickablePictureIndex(hasBmpRect_Root, e)
        If kk = -1 Then
            Exit Sub
        End If
        ' The preview is cleared first, since the file list is about to be replaced.
        Image1 = ""
        Dim parentform As csXBForm = Me.ParentForm
        Dim Bms As List(Of BitmapInfo)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                Bms = parentform.AlbumBmp
            Case 1
                Bms = parentform.TagBmp
            Case 2
                Bms = parentform.KeywordBmp
            Case Else
                Bms = Nothing
        End Select
        If IsNothing(Bms) = False Then
            For j As Integer = 0 To Bms.Count - 1
                Bms(j).Checked = False
            Next
            ' An album entry loads its files by AlbumId, while a tag or keyword entry loads them
            ' by its Text.
            Select Case cobDISPTYPE.SelectedIndex
                Case 0
                    parentform.DispAlbumFile(Bms(kk).FileInfo.AlbumId, False)
                Case 1
                    parentform.DispTagFile(Bms(kk).Text, False)
                Case 2
                    parentform.DispKeywordFile(Bms(kk).Text, False)
            End Select
        End If
        pnlROOT.Refresh()
    End Sub

    Private Sub pnlROOT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlROOT.Paint

        Dim parentform As csXBForm = Me.ParentForm
        Dim Bms As List(Of BitmapInfo)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                Bms = parentform.AlbumBmp
            Case 1
                Bms = parentform.TagBmp
            Case 2
                Bms = parentform.KeywordBmp
            Case Else
                Bms = Nothing
        End Select
        If IsNothing(Bms) Then
            Exit Sub
        End If
        ' RootVC is reconfigured on every paint, so a change of display type or list is picked up
        ' on the next paint.
        RootVC.CurrentBmp = Bms
        RootVC.pnlViewBoard = pnlROOT
        RootVC.vsbFLP = vsbFLP_ROOT
        RootVC.ViewBoardPaintCourseOption = pvViewCource.LeftToRight
        RootVC.ViewScrollDirection = pvViewScrollDirection.VERTICAL
        RootVC.PCLSize = ThumbnailPCLSize
        RootVC.PCLPadding = 5
        RootVC.PCLMargin = 0
        RootVC.isThumbBitmapMemory = xbThumbnailBitmapMemory.yes
        RootVC.ImageSourceOption = xbImageSource.THUMBNAIL
        RootVC.ASync = False
        ' The map is handed in and read back after Paint, so pnlROOT_MouseClick always hit-tests
        ' against the layout drawn last.
        RootVC.hasBmpRect = hasBmpRect_Root
        RootVC.e = e
        RootVC.Paint(-1)
        hasBmpRect_Root = RootVC.hasBmpRect

    End Sub


    Private Sub pnlTHUMBNAIL_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTHUMBNAIL.Paint
        Dim parentform As csXBForm = Me.ParentForm
        Dim Bms As List(Of BitmapInfo)
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                Bms = parentform.AlbumFileBmp
            Case 1
                Bms = parentform.TagFileBmp
            Case 2
                Bms = parentform.KeywordFileBmp
            Case Else
                Bms = Nothing
        End Select
        If IsNothing(Bms) Then
            Exit Sub
        End If
        ' Same scheme as pnlROOT_Paint, with padding above and below the board, a black border and
        ' a pink colour for selected cells.
        ThumbnialVC.CurrentBmp = Bms
        ThumbnialVC.pnlViewBoard = pnlTHUMBNAIL
        ThumbnialVC.vsbFLP = vsbFLP_THUMBNAIL
        ThumbnialVC.ViewBoardPaintCourseOption = pvViewCource.LeftToRight
        ThumbnialVC.ViewScrollDirection = pvViewScrollDirection.VERTICAL
        ThumbnialVC.ViewBoardPaddingLeft = 0
        ThumbnialVC.ViewBoardPaddingTop = 5
        ThumbnialVC.ViewBoardPaddingRight = 0
        ThumbnialVC.ViewBoardPaddingBottom = 5
        ThumbnialVC.PCLSize = ThumbnailPCLSize
        ThumbnialVC.PCLPadding = 5
        ThumbnialVC.PCLMargin = 0
        ThumbnialVC.PCLBackColor = Color.Transparent
        ThumbnialVC.PCLBackColorOpacityOption = False
        ThumbnialVC.PCLBackColorOpacityValue = 100
        ThumbnialVC.PCLBorderColor = GetColor("000000")
        ThumbnialVC.PCLBorderColorOption = 2
        ThumbnialVC.PCLSelectBackColor = GetColor("FFC0CB")

        ThumbnialVC.isThumbBitmapMemory = xbThumbnailBitmapMemory.yes
        ThumbnialVC.ImageSourceOption = xbImageSource.THUMBNAIL
        ThumbnialVC.ASync = False
        ' The rectangle map goes in and comes back out, the same as for the root panel, and
        ' pnlTHUMBNAIL_MouseClick reads it.
        ThumbnialVC.hasBmpRect = hasBmpRect_Thumb
        ThumbnialVC.e = e
        ThumbnialVC.Paint(-1)
        hasBmpRect_Thumb = ThumbnialVC.hasBmpRect
    End Sub
    ''' <summary>
    ''' Widens page clicks by the Tag step with the same clamping as vsbFLP_ROOT_Scroll, then
    ''' returns focus to the thumbnail panel.
    ''' </summary>
    Private Sub vsbFLP_THUMBNAIL_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP_THUMBNAIL.Scroll
        If e.Type = ScrollEventType.LargeDecrement Then
            If (e.NewValue - Val(vsbFLP_THUMBNAIL.Tag)) >= 0 Then
                e.NewValue -= vsbFLP_THUMBNAIL.Tag
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If (e.NewValue + Val(vsbFLP_THUMBNAIL.Tag)) <= vsbFLP_THUMBNAIL.Maximum Then
                e.NewValue += vsbFLP_THUMBNAIL.Tag
            Else
                e.NewValue = vsbFLP_THUMBNAIL.Maximum
            End If
        End If
        pnlTHUMBNAIL.Refresh()
        Me.ActiveControl = pnlTHUMBNAIL
    End Sub

    Private Sub CsTableLayoutPanel1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CsTableLayoutPanel1.MouseWheel
        ' Wheel events reach the table panel because Form_Enter gives it focus; the child under
        ' the cursor, found by name, decides which list scrolls.
        Dim cntrl As Control = CsTableLayoutPanel1.GetChildAtPoint(CsTableLayoutPanel1.PointToClient(Cursor.Position))
        If IsNothing(cntrl) Then
            Exit Sub
        End If
        Dim total As Integer = ThumbnailPCLSize
        Select Case cntrl.Name
            Case pnlROOT.Name
                If vsbFLP_ROOT.Maximum = 0 Then
                    Exit Sub
                End If
                ' Only the wheel direction counts, not the size of Delta, and each notch moves one
                ' cell size (160 pixels).
                Select Case Math.Sign(e.Delta)
                    Case 1
                        ' Scrolling up never goes below 0: for example, Value 100 becomes 0, not
                        ' -60.
                        If vsbFLP_ROOT.Value >= total Then
                            vsbFLP_ROOT.Value -= total
                        Else
                            vsbFLP_ROOT.Value -= vsbFLP_ROOT.Value
                        End If
                    Case -1
                        '下にスクロール
                        If vsbFLP_ROOT.Value + total <= vsbFLP_ROOT.Maximum Then
                            ' Scrolling down stops at Maximum: for example, Value 1100 with
                            ' Maximum 1200 becomes 1200.
                            vsbFLP_ROOT.Value += total
                        Else
                            vsbFLP_ROOT.Value = vsbFLP_ROOT.Maximum
                        End If
                End Select
                pnlROOT.Refresh()
            Case pnlTHUMBNAIL.Name
                If vsbFLP_THUMBNAIL.Maximum = 0 Then
                    Exit Sub
                End If
                Select Case Math.Sign(e.Delta)
                    Case 1
                        If vsbFLP_THUMBNAIL.Value >= total Then
                            vsbFLP_THUMBNAIL.Value -= total
                        Else
                            vsbFLP_THUMBNAIL.Value -= vsbFLP_THUMBNAIL.Value
                        End If
                    Case -1
                        '下にスクロール
                        If vsbFLP_THUMBNAIL.Value + total <= vsbFLP_THUMBNAIL.Maximum Then
                            vsbFLP_THUMBNAIL.Value += total
                        Else
                            vsbFLP_THUMBNAIL.Value = vsbFLP_THUMBNAIL.Maximum
                        End If
                End Select
                pnlTHUMBNAIL.Refresh()
        End Select
    End Sub
    Private Sub cobDISPTYPE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cobDISPTYPE.SelectedIndexChanged

        ' Only a change made by the user, with the combo box active, reloads lists; a change made
        ' in code, as in InitForm, ends here.
        If Not Me.ActiveControl Is sender Then
            Exit Sub
        End If
        Dim parentform As csXBForm = Me.ParentForm
        Select Case cobDISPTYPE.SelectedIndex
            Case 0
                parentform.DispAlbum(False)
                Me.pnlROOT.Refresh()
            Case 1
                parentform.DispTag(False)
                Me.pnlROOT.Refresh()
            Case 2
                parentform.DispKeyword(False)
                Me.pnlROOT.Refresh()
        End Select

        ' The old file list no longer matches the new root list, so its scroll bar is reset and
        ' disabled and the preview is emptied.
        ThumbnailBmp = Nothing
        vsbFLP_THUMBNAIL.Value = 0
        vsbFLP_THUMBNAIL.Maximum = 0
        vsbFLP_THUMBNAIL.Enabled = False
        Me.pnlTHUMBNAIL.Refresh()
        Image1 = ""
        Me.pnlVIEW.Refresh()
    End Sub

    Dim ThumbnailBmp() As BitmapInfo
End Class
