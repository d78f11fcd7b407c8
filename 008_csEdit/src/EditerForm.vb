' Hosts an image editing window. A file is loaded into three copies: an untouched original, the
' working copy, and the base each colour adjustment starts from, each with a thumbnail. The panel
' paints whichever copy the display mode picks, at the chosen zoom. Three tool windows are created
' in the constructor, coloured and placed along the right edge of the primary screen in InitForm,
' and fed thumbnail, histogram and merged images by MakeHistogram. Painting goes through the
' cached bitmap ci, which pnlPICTURE_Paint rebuilds only when it is Nothing, so every handler that
' changes zoom, mode or pixels passes ci to ImageClose and then refreshes the panel. The colour
' properties and FilePath must be set before the form loads, because InitForm reads them and
' OriginalBitmap.
Imports csCore.ImageModules
Public Class EditerForm

    '加工を行った画像のコピー（ヒストリーの起点)
    Private OriginalBitmap As Bitmap
    ''' <summary>
    ''' Scaled copy of OriginalBitmap, sized by GetResize to fit the thumbnail picture box and built
    ''' in the FilePath setter.
    ''' </summary>
    Private OriginalBitmapThumbnail As Bitmap
    '現在編集を行っている画像(加工で参照)
    Private PaintingBitmap As Bitmap
    ''' <summary>
    ''' Thumbnail of the working copy; MakeHistogram builds its images from it, and the colour
    ''' balance handler rebuilds it after each adjustment so the histogram follows the edit.
    ''' </summary>
    Private PaintingBitmapThumbnail As Bitmap
    ''' <summary>
    ''' A third load of the same file that the colour balance handler copies into PaintingBitmap
    ''' before applying its values, so each adjustment starts from this image rather than from the
    ''' previous result.
    ''' </summary>
    Private BeforeBitmap As Bitmap
    ''' <summary>
    ''' Thumbnail of BeforeBitmap; the matrix branch of the colour balance handler draws it through
    ''' the matrix into PaintingBitmapThumbnail.
    ''' </summary>
    Private BeforeBitmapThumbnail As Bitmap

    ''' <summary>
    ''' While True, rdoHISTOGRAM_CheckedChanged and rdoDISPMODE_CheckedChanged return at once. It
    ''' starts True so events raised while the designer sets up controls do nothing. The constructor
    ''' clears it once handlers are wired, and InitForm sets it again around the histogram check
    ''' boxes so the histogram is built once afterwards instead of once per box.
    ''' </summary>
    Private isInitialize As Boolean = True

    '描画に使用する画像
    Private ci As Bitmap
    ''' <summary>
    ''' Where the last button press landed on pnlPICTURE, in panel coordinates; the pan distance and
    ''' the rectangle corner are measured from it.
    ''' </summary>
    Private ClickablePoint As Point
    ''' <summary>
    ''' Button held since MouseDown; None, set in MouseUp, makes MouseMove ignore movement.
    ''' </summary>
    Private ClickableButton As MouseButtons
    ''' <summary>
    ''' Selection rectangle in panel coordinates, normalised in MouseMove so Left and Top are the
    ''' smaller values whichever way the mouse is dragged; reset to Rectangle.Empty on each press in
    ''' edit mode.
    ''' </summary>
    Private SelectedRect As Rectangle
    ''' <summary>
    ''' Freehand line points; InitPointArray fills all 1025 slots with (-1, -1), and ConvPointArray
    ''' treats those as unused.
    ''' </summary>
    Private PointArray() As Point  '0 to 1024
    ''' <summary>
    ''' Next free slot in PointArray; MouseMove stops adding once it passes the upper bound.
    ''' </summary>
    Private PointCount As Integer
    ''' <summary>
    ''' Clones of the images EditBitmap produces, kept so the three picture box Paint handlers can
    ''' redraw them at any time; MakeHistogram replaces them.
    ''' </summary>
    Private CurrentThumbnailImage As Image
    Private CurrentHistogramImage As Image
    Private CurrentMergedImage As Image
    ''' <summary>
    ''' Set by the zoom handlers to zoom, window or original; only window makes a container resize
    ''' recompute the ratio.
    ''' </summary>
    Private ZoomType As String

    '表示用フォーム
    Private WithEvents sfColorForm As ColorForm
    Private WithEvents sfHistoryForm As HistoryForm
    Private WithEvents sfThumbnailForm As ThumbnailForm


    '設定ファイル関連
    '----------------------
    Private c_ProjectConfigPath As String
    Public WriteOnly Property ProjectConfigPath() As String
        Set(ByVal Value As String)
            c_ProjectConfigPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Applied to this form, the three tool windows, their tab pages and the tool strip in
    ''' InitForm, so it must be set before the form loads; later changes are not reapplied.
    ''' </summary>
    Private c_FormBackColor As Color
    Public Property FormBackColor() As Color
        Get
            Return c_FormBackColor
        End Get
        Set(ByVal Value As Color)
            c_FormBackColor = Value
        End Set
    End Property
    Private c_FormForeColor As Color
    Public Property FormForeColor() As Color
        Get
            Return c_FormForeColor
        End Get
        Set(ByVal Value As Color)
            c_FormForeColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed to the tab control of the thumbnail window in InitForm as its tab colours.
    ''' </summary>
    Private c_TabBackColor As Color
    Public Property TabBackColor() As Color
        Get
            Return c_TabBackColor
        End Get
        Set(ByVal Value As Color)
            c_TabBackColor = Value
        End Set
    End Property
    Private c_TabForeColor As Color
    Public Property TabForeColor() As Color
        Get
            Return c_TabForeColor
        End Get
        Set(ByVal Value As Color)
            c_TabForeColor = Value
        End Set
    End Property
    Private c_ExecuteMode As String

    ''' <summary>
    ''' 1 shows OriginalBitmap and 2 shows PaintingBitmap in pnlPICTURE_Paint; any other value
    ''' leaves the panel unpainted. InitForm turns an empty value into 2.
    ''' </summary>
    Private c_DispMode As String
    Public Property ExecuteMode() As String
        Get
            Return c_ExecuteMode
        End Get
        Set(ByVal Value As String)
            c_ExecuteMode = Value
        End Set
    End Property
    Public Property DispMode() As String
        Get
            Return c_DispMode
        End Get
        Set(ByVal Value As String)
            c_DispMode = Value
        End Set
    End Property
    Private c_MouseMode As String
    Public Property MouseMode() As String
        Get
            Return c_MouseMode
        End Get
        Set(ByVal Value As String)
            c_MouseMode = Value
        End Set
    End Property
    Private c_SelectMode As String
    Public Property SelectMode() As String
        Get
            Return c_SelectMode
        End Get
        Set(ByVal Value As String)
            c_SelectMode = Value
        End Set
    End Property
    ''' <summary>
    ''' 1 chooses per-pixel sampling when zn is above 1, 2 chooses a stretched GDI+ draw; see
    ''' pnlPICTURE_Paint. InitForm turns an empty value into 2.
    ''' </summary>
    Private c_ZoomInterpolationMode As String
    Public Property ZoomInterpolationMode() As String
        Get
            Return c_ZoomInterpolationMode
        End Get
        Set(ByVal Value As String)
            c_ZoomInterpolationMode = Value
        End Set
    End Property
    Private c_ZoomRatio As Single
    Public Property ZoomRatio() As Single
        Get
            ZoomRatio = c_ZoomRatio
        End Get
        Set(ByVal Value As Single)
            c_ZoomRatio = Value
        End Set
    End Property
    Private c_FilePath As String
    ''' <summary>
    ''' Setting it loads the file. The previous original and working bitmaps and their thumbnails go
    ''' to ImageClose first. The file is then read three times, from fresh read-only streams, into
    ''' OriginalBitmap, PaintingBitmap and BeforeBitmap, so later edits to one never touch the
    ''' others. Each copy gets a thumbnail fitted to the thumbnail box. A missing or unreadable path
    ''' throws from the FileStream constructor.
    ''' </summary>
    Public Property FilePath() As String
        Get
            Return c_FilePath
        End Get
        Set(ByVal Value As String)
            c_FilePath = Value
            ImageClose(OriginalBitmap)
            ImageClose(OriginalBitmapThumbnail)
            ImageClose(PaintingBitmap)
            ImageClose(PaintingBitmapThumbnail)

            Dim MakeBmp As Bitmap

            'ストリームで読み込まないと刻まれた情報も取られるので注意 
            Dim fs As New System.IO.FileStream(Value, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            OriginalBitmap = LoadImageFromStream(fs, False, True)
            fs.Close()
            'サムネイル画像の作成
            Dim gr As Graphics
            Dim imgSize As Size
            ' The fitted size is drawn into a new bitmap with bicubic interpolation; the clone is
            ' kept and the drawing surface goes to ImageClose.
            imgSize = GetResize(sfThumbnailForm.pbxThumbnailImage.Size, OriginalBitmap.Size, False)
            MakeBmp = New Bitmap(imgSize.Width, imgSize.Height)

            'Bitmapオブジェクトから、Graphicsオブジェクトを作成する
            gr = Graphics.FromImage(MakeBmp)
            gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            '画像を縮小して描画する
            gr.DrawImage(OriginalBitmap, 0, 0, imgSize.Width, imgSize.Height)
            gr.Dispose()

            OriginalBitmapThumbnail = MakeBmp.Clone
            ImageClose(MakeBmp)

            ' A second stream gives the working copy its own independent load.
            fs = New System.IO.FileStream(Value, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            PaintingBitmap = LoadImageFromStream(fs, False, True)
            fs.Close()
            'サムネイル画像の作成
            imgSize = GetResize(sfThumbnailForm.pbxThumbnailImage.Size, OriginalBitmap.Size, False)
            MakeBmp = New Bitmap(imgSize.Width, imgSize.Height)
            gr = Graphics.FromImage(MakeBmp)
            gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            '画像を縮小して描画する
            gr.DrawImage(PaintingBitmap, 0, 0, imgSize.Width, imgSize.Height)
            gr.Dispose()
            PaintingBitmapThumbnail = MakeBmp.Clone
            ImageClose(MakeBmp)

            fs = New System.IO.FileStream(Value, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            BeforeBitmap = LoadImageFromStream(fs, False, True)
            fs.Close()
            'サムネイル画像の作成
            imgSize = GetResize(sfThumbnailForm.pbxThumbnailImage.Size, BeforeBitmap.Size, False)
            MakeBmp = New Bitmap(imgSize.Width, imgSize.Height)
            gr = Graphics.FromImage(MakeBmp)
            gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            '画像を縮小して描画する
            gr.DrawImage(BeforeBitmap, 0, 0, imgSize.Width, imgSize.Height)
            gr.Dispose()
            BeforeBitmapThumbnail = MakeBmp.Clone
            ImageClose(MakeBmp)

            'pnlPICTUREの表示サイズをオリジナルサイズとする
            pnlPICTURE.Size = OriginalBitmap.Size
        End Set
    End Property

    ''' <summary>
    ''' Display zoom factor; the zoom handlers size pnlPICTURE as the original size times this
    ''' value, and pnlPICTURE_Paint only checks whether it is above 1 to choose per-pixel sampling.
    ''' </summary>
    Private zn As Single = 1

    ''' <summary>
    ''' Creates the three tool windows before wiring their controls' events, since those controls
    ''' belong to the new forms; MouseMove and MouseDown of the panel are attached here rather than
    ''' with Handles.
    ''' </summary>
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        sfColorForm = New ColorForm
        sfHistoryForm = New HistoryForm
        sfThumbnailForm = New ThumbnailForm

        '表示モードが変更された時の処理
        AddHandler sfThumbnailForm.chkSHOWHISTOGRAM_W.CheckedChanged, AddressOf rdoHISTOGRAM_CheckedChanged
        AddHandler sfThumbnailForm.chkSHOWHISTOGRAM_R.CheckedChanged, AddressOf rdoHISTOGRAM_CheckedChanged
        AddHandler sfThumbnailForm.chkSHOWHISTOGRAM_G.CheckedChanged, AddressOf rdoHISTOGRAM_CheckedChanged
        AddHandler sfThumbnailForm.chkSHOWHISTOGRAM_B.CheckedChanged, AddressOf rdoHISTOGRAM_CheckedChanged
        AddHandler sfThumbnailForm.chkHISTOGRAM_FILL.CheckedChanged, AddressOf rdoHISTOGRAM_CheckedChanged

        'サムネイル表示の処理
        AddHandler sfThumbnailForm.pbxThumbnailImage.Paint, AddressOf pbxThumbnailImage_Paint
        AddHandler sfThumbnailForm.pbxHistogramImage.Paint, AddressOf pbxHistogramImage_Paint
        AddHandler sfThumbnailForm.pbxMergedImage.Paint, AddressOf pbxMergedImage_Paint

        ' From here on, changing a histogram check box rebuilds the histogram.
        isInitialize = False

        AddHandler pnlPICTURE.MouseMove, AddressOf pnlPICTURE_MouseMove
        AddHandler pnlPICTURE.MouseDown, AddressOf pnlPICTURE_MouseDown
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    ''' <summary>
    ''' Asks for confirmation; Cancel keeps the form open and leaves all images in place. Otherwise
    ''' the display images, the cache and the original and working bitmaps go to ImageClose.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If MsgBox("終了してもよろしいですか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            e.Cancel = True
            Exit Sub
        End If

        ImageClose(CurrentThumbnailImage)
        ImageClose(CurrentHistogramImage)
        ImageClose(CurrentMergedImage)

        ImageClose(ci)
        ImageClose(OriginalBitmap)
        ImageClose(OriginalBitmapThumbnail)
        ImageClose(PaintingBitmap)
        ImageClose(PaintingBitmapThumbnail)

    End Sub

    ''' <summary>
    ''' Applies the colour properties and selects the radio buttons that match DispMode and
    ''' ZoomInterpolationMode. It then sets the initial fit-to-window zoom and builds the histogram
    ''' once. Finally it stacks the tool windows along the right edge, shows them owned by this form
    ''' and maximizes. It reads OriginalBitmap, so FilePath must have been set.
    ''' </summary>
    Private Sub InitForm()

        '色設定
        Me.BackColor = Me.FormBackColor
        Me.ForeColor = Me.FormForeColor

        sfColorForm.BackColor = Me.FormBackColor
        sfHistoryForm.BackColor = Me.FormBackColor
        sfThumbnailForm.BackColor = Me.FormBackColor
        sfThumbnailForm.tabPICTURE.ControlColor = Me.FormBackColor

        Dim TP As TabPage
        Dim CT As Control
        Dim CT2 As Control
        For Each TP In sfThumbnailForm.tabPICTURE.TabPages
            TP.BackColor = Me.FormBackColor
            For Each CT In TP.Controls
                ' Matched by type name, so only controls whose class is exactly Label or GroupBox
                ' are recoloured, and only one level inside a group box.
                If CT.GetType.Name = "Label" Then CT.ForeColor = Me.FormForeColor
                If CT.GetType.Name = "GroupBox" Then
                    CT.ForeColor = Me.FormForeColor
                    For Each CT2 In CT.Controls
                        If CT2.GetType.Name = "Label" Then CT2.ForeColor = Me.FormForeColor
                    Next
                End If
            Next
        Next

        Me.ToolStrip1.BackColor = Me.FormBackColor
        Me.ToolStrip1.ForeColor = Me.FormForeColor

        sfThumbnailForm.tabPICTURE.TabBackColor = Me.TabBackColor
        sfThumbnailForm.tabPICTURE.TabForeColor = Me.TabForeColor

        If Len(Me.DispMode) = 0 Then Me.DispMode = "2"
        Select Case Me.DispMode
            Case "1"
                rdoDISPMODE_1.Checked = True
            Case "2"
                rdoDISPMODE_2.Checked = True
        End Select

        If Len(Me.ZoomInterpolationMode) = 0 Then Me.ZoomInterpolationMode = "2"
        Select Case Me.ZoomInterpolationMode
            Case "1"
                rdoZOOMINTERPOLATIONMODE_1.Checked = True
            Case "2"
                rdoZOOMINTERPOLATIONMODE_2.Checked = True
            Case Else
        End Select
        ' Starts in fit-to-window zoom; if the container resizes afterwards, for example on
        ' maximizing, its Resize handler recomputes the ratio because ZoomType is window.
        rdoZOOMRATIO_WINDOW_Click(rdoZOOMRATIO_WINDOW, New System.EventArgs)

        isInitialize = True
        sfThumbnailForm.chkSHOWHISTOGRAM_W.Checked = True
        sfThumbnailForm.chkSHOWHISTOGRAM_R.Checked = True
        sfThumbnailForm.chkSHOWHISTOGRAM_G.Checked = True
        sfThumbnailForm.chkSHOWHISTOGRAM_B.Checked = True
        sfThumbnailForm.chkHISTOGRAM_FILL.Checked = False
        isInitialize = False

        '画像情報表示
        MakeHistogram()
        tslPictureSize.Text = "幅:" & OriginalBitmap.Width & " x 大きさ:" & OriginalBitmap.Height

        'ツール類の起動位置の調整(右端、縦に並べる)
        sfThumbnailForm.Location = New Point( _
           System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - sfThumbnailForm.Width, 25)
        sfColorForm.Location = New Point( _
           System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - sfColorForm.Width _
           , sfThumbnailForm.Location.Y + sfThumbnailForm.Height + 15)
        sfHistoryForm.Location = New Point( _
           System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - sfHistoryForm.Width _
           , sfColorForm.Location.Y + sfColorForm.Height + 15)

        ' Shown with this form as owner, so they stay above it.
        sfColorForm.Show(CType(Me, IWin32Window))
        sfThumbnailForm.Show(CType(Me, IWin32Window))
        sfHistoryForm.Show(CType(Me, IWin32Window))

        '透明度の設定
        sfColorForm._opacity = 0.75
        sfThumbnailForm._opacity = 0.75
        sfHistoryForm._opacity = 0.75

        '画面表示内容
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Only a change the user makes counts: the sender must be the active control, which filters
    ''' out the programmatic Checked change in InitForm. Mode 1 shows the original and disables the
    ''' edit tab.
    ''' </summary>
    Private Sub rdoDISPMODE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDISPMODE_1.CheckedChanged, rdoDISPMODE_2.CheckedChanged
        '起動中は無視
        If isInitialize Then Exit Sub
        '操作者の変更以外は無視
        If Me.ActiveControl Is sender = False Then Exit Sub

        Select Case True
            Case rdoDISPMODE_1.Checked
                DispMode = "1"
                tabEDIT.Enabled = False
            Case rdoDISPMODE_2.Checked
                DispMode = "2"
                tabEDIT.Enabled = True
        End Select
        ImageClose(ci)
        pnlPICTURE.Refresh()
    End Sub

    ''' <summary>
    ''' Has no isInitialize guard, so it also runs when InitForm checks a button; that only resets
    ''' the cache and repaints.
    ''' </summary>
    Private Sub rdoZOOMINTERPOLATIONMODE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoZOOMINTERPOLATIONMODE_1.CheckedChanged, rdoZOOMINTERPOLATIONMODE_2.CheckedChanged
        Select Case True
            Case rdoZOOMINTERPOLATIONMODE_1.Checked
                ZoomInterpolationMode = "1"
            Case rdoZOOMINTERPOLATIONMODE_2.Checked
                ZoomInterpolationMode = "2"
        End Select
        ImageClose(ci)
        pnlPICTURE.Refresh()
    End Sub

    ''' <summary>
    ''' Builds the thumbnail, histogram and merged images and shows them. Without an argument it
    ''' creates an EditBitmap on PaintingBitmapThumbnail and gathers histogram data itself; a caller
    ''' may instead pass one that already holds that data, as the colour balance handler does. The
    ''' check boxes decide which channels are drawn and whether they are filled. The results are
    ''' cloned into the Current fields and the EditBitmap's own images go to ImageClose, so the
    ''' fields outlive it.
    ''' </summary>
    Private Sub MakeHistogram(Optional ByRef eb As EditBitmap = Nothing)
        Dim WithMake As Boolean = False
        If IsNothing(eb) Then
            WithMake = True
            eb = New EditBitmap(PaintingBitmapThumbnail)
            eb.Lock(PaintingBitmapThumbnail, False)
            eb.GetHistogramInfo()
            eb.UnLock(False)
        End If
        eb.HistogramFill = sfThumbnailForm.chkHISTOGRAM_FILL.Checked
        eb.ShowHistogramW = sfThumbnailForm.chkSHOWHISTOGRAM_W.Checked
        eb.ShowHistogramR = sfThumbnailForm.chkSHOWHISTOGRAM_R.Checked
        eb.ShowHistogramG = sfThumbnailForm.chkSHOWHISTOGRAM_G.Checked
        eb.ShowHistogramB = sfThumbnailForm.chkSHOWHISTOGRAM_B.Checked
        eb.CreateHistogram(PaintingBitmapThumbnail, sfThumbnailForm.pbxThumbnailImage.Size)
        ImageClose(CurrentThumbnailImage)
        ImageClose(CurrentHistogramImage)
        ImageClose(CurrentMergedImage)

        CurrentThumbnailImage = CType(eb.ThumbnailImage.Clone, Image)
        CurrentHistogramImage = CType(eb.HistogramImage.Clone, Image)
        CurrentMergedImage = CType(eb.MergedImage.Clone, Image)

        With eb
            ImageClose(.ThumbnailImage)
            ImageClose(.HistogramImage)
            ImageClose(.MergedImage)
        End With
        ' Cleared only when created here; a caller's object is left as passed.
        If WithMake Then
            eb = Nothing
        End If
        sfThumbnailForm.pbxThumbnailImage.Refresh()
        sfThumbnailForm.pbxHistogramImage.Refresh()
        sfThumbnailForm.pbxMergedImage.Refresh()

    End Sub
    ''' <summary>
    ''' Shared handler for the five histogram check boxes, wired in the constructor.
    ''' </summary>
    Private Sub rdoHISTOGRAM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '起動中は無視
        If isInitialize = True Then Exit Sub
        MakeHistogram()
    End Sub

    ''' <summary>
    ''' Centres the thumbnail in the box. Example: a 200 x 150 box and a 150 x 100 image give an
    ''' offset of (25, 25); CInt rounds half to even, so an offset of 24.5 becomes 24.
    ''' </summary>
    Private Sub pbxThumbnailImage_Paint(sender As Object, e As PaintEventArgs)

        If Not IsNothing(CurrentThumbnailImage) Then
            Dim drawPoint As New Point( _
             CInt((sfThumbnailForm.pbxThumbnailImage.Width - CurrentThumbnailImage.Width) / 2) _
             , CInt((sfThumbnailForm.pbxThumbnailImage.Height - CurrentThumbnailImage.Height) / 2))
            e.Graphics.DrawImage(CurrentThumbnailImage, drawPoint)
        End If

    End Sub
    ''' <summary>
    ''' The histogram and merged images are drawn unscaled at the top-left corner.
    ''' </summary>
    Private Sub pbxHistogramImage_Paint(sender As Object, e As PaintEventArgs)

        If Not IsNothing(CurrentHistogramImage) Then
            e.Graphics.DrawImage(CurrentHistogramImage, New Point(0, 0))
        End If

    End Sub
    Private Sub pbxMergedImage_Paint(sender As Object, e As PaintEventArgs)

        If Not IsNothing(CurrentMergedImage) Then
            e.Graphics.DrawImage(CurrentMergedImage, New Point(0, 0))
        End If
    End Sub

    ''' <summary>
    ''' Ends any drag; MouseMove ignores movement until the next press.
    ''' </summary>
    Private Sub pnlPICTURE_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlPICTURE.MouseUp
        ClickableButton = Windows.Forms.MouseButtons.None
    End Sub

    ''' <summary>
    ''' A press on the picture. In watch mode (ウォッチ) it holds the point the view is dragged by; in
    ''' edit mode (エディット) it starts a new selection, a rectangle (四角) or a line drawn with the
    ''' mouse (マウス).
    ''' </summary>
    Private Sub pnlPICTURE_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ClickableButton = e.Button
        ClickablePoint = e.Location
        If rdoMOUSEMODE_2.Checked Then
            SelectedRect = Rectangle.Empty
            ' In line mode the pressed point becomes the first vertex, so the line starts where
            ' the button went down.
            InitPointArray()
            PointCount = 0
            If rdoSELECTMODE_2.Checked Then
                PointArray(0) = e.Location
                PointCount = 1
            End If
            pnlPICTURE.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' While a button is held: watch mode scrolls the container so the grabbed point stays under
    ''' the mouse; edit mode stretches the rectangle from the pressed point or adds the point to
    ''' the mouse line.
    ''' </summary>
    Private Sub pnlPICTURE_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If ClickableButton = Windows.Forms.MouseButtons.None Then Exit Sub
        If rdoMOUSEMODE_1.Checked Then
            ' AutoScrollPosition reads back negative offsets but is set with positive ones, hence
            ' the sign flips. Example: scrolled to (100, 50) it reads (-100, -50); a move from a
            ' press at (200, 200) to (210, 205) sets (90, 45).
            pnlPICTURECONTAINER.AutoScrollPosition = New Point(-pnlPICTURECONTAINER.AutoScrollPosition.X - (e.X - ClickablePoint.X),
                                                               -pnlPICTURECONTAINER.AutoScrollPosition.Y - (e.Y - ClickablePoint.Y))
        Else
            If rdoSELECTMODE_1.Checked Then
                ' Taking the min and max of each axis keeps width and height non-negative:
                ' pressing at (50, 80) and moving to (20, 100) gives Left 20, Top 80, Right 50,
                ' Bottom 100.
                SelectedRect = Rectangle.FromLTRB(Math.Min(ClickablePoint.X, e.X), Math.Min(ClickablePoint.Y, e.Y),
                                                  Math.Max(ClickablePoint.X, e.X), Math.Max(ClickablePoint.Y, e.Y))
            ElseIf PointCount <= UBound(PointArray) Then
                PointArray(PointCount) = e.Location
                PointCount += 1
            End If
            pnlPICTURE.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Renders the chosen bitmap into ci, sized to the panel, only when ci is Nothing; ci and the
    ''' dashed overlays are then drawn on every paint. In interpolation mode 1 with zn above 1, each
    ''' display pixel copies one source pixel. In mode 1 with zn of 1 or less, the bitmap is drawn
    ''' at its own size. In mode 2 it is stretched to the panel.
    ''' </summary>
    Private Sub pnlPICTURE_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPICTURE.Paint
        Dim PB As Bitmap
        Select Case DispMode
            Case "1"
                PB = OriginalBitmap
            Case "2"
                PB = PaintingBitmap
            Case Else
                PB = Nothing
        End Select
        If IsNothing(PB) Then Exit Sub
        If IsNothing(ci) Then
            With PB
                Dim ImgWidth As Integer = .Width
                Dim ImgHeight As Integer = .Height

                ' The cache always matches the panel size, which the zoom handlers set to the
                ' image size times zn; the image size read above is replaced.
                ImgWidth = pnlPICTURE.Width
                ImgHeight = pnlPICTURE.Height

                ci = New Bitmap(ImgWidth, ImgHeight)
                Dim cg As Graphics = Graphics.FromImage(ci)

                If ZoomInterpolationMode = "1" Then
                    If zn > 1 Then
                        ' Nearest-pixel enlargement, so zoomed pixels show as sharp blocks.
                        ' Integer division maps display to source: a 100 pixel wide image shown
                        ' 200 wide has display x 199 read source x 199*100\200 = 99, while x 0 and
                        ' 1 both read 0.
                        Dim w_Bitmap As New Bitmap(ImgWidth, ImgHeight, Imaging.PixelFormat.Format24bppRgb)
                        Dim w_eb As New EditBitmap(PB)

                        ' When isLockUse is False, Paint returns before drawing anything to the
                        ' panel.
                        If w_eb.isLockUse = False Then
                            Exit Sub
                        End If
                        w_eb.Lock(w_Bitmap, True)
                        Dim X%, Y%
                        For Y = 0 To ImgHeight - 1
                            For X = 0 To ImgWidth - 1
                                w_eb.SetPixel(X, Y, w_eb.GetPixel(X * PB.Width \ ImgWidth, Y * PB.Height \ ImgHeight, True))
                            Next
                        Next
                        w_eb.UnLock(True)
                        w_eb = Nothing

                        ' In display mode 1 this path draws the original at its own size rather
                        ' than the sampled bitmap.
                        Select Case DispMode
                            Case "1"
                                cg.DrawImage(OriginalBitmap, 0, 0, OriginalBitmap.Width, OriginalBitmap.Height)
                            Case "2"
                                cg.DrawImage(w_Bitmap, 0, 0, w_Bitmap.Width, w_Bitmap.Height)
                        End Select
                        ImageClose(w_Bitmap)
                    Else
                        ' At zn of 1 or less, the bitmap is drawn at its pixel size, and the
                        ' panel-sized ci clips whatever lies beyond it.
                        Select Case DispMode
                            Case "1"
                                cg.DrawImage(OriginalBitmap, 0, 0, OriginalBitmap.Width, OriginalBitmap.Height)
                            Case "2"
                                cg.DrawImage(PB, 0, 0, PB.Width, PB.Height)
                        End Select
                    End If

                Else
                    '画像を縮小して描画する
                    cg.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    ' The later assignment is the one in effect, so the stretch draw uses Low
                    ' interpolation.
                    cg.InterpolationMode = Drawing2D.InterpolationMode.Low
                    Select Case DispMode
                        Case "1"
                            cg.DrawImage(OriginalBitmap, 0, 0, ImgWidth, ImgHeight)
                        Case "2"
                            cg.DrawImage(PB, 0, 0, ImgWidth, ImgHeight)
                    End Select
                End If
                cg.Dispose()
            End With

        End If
        '消去
        e.Graphics.FillRectangle(New SolidBrush(Color.Transparent), New Rectangle(0, 0, pnlPICTURE.Width, pnlPICTURE.Height))
        '描画
        e.Graphics.DrawImage(ci, 0, 0, ci.Width, ci.Height)

        '選択域などの補助表示
        If Not IsNothing(SelectedRect) Then
            ' Drawn in panel coordinates, the same ones MouseMove stored, so the outline follows
            ' the mouse at any zoom.
            Dim oPen As New Pen(Color.Black)
            oPen.DashStyle = Drawing2D.DashStyle.Dash
            e.Graphics.DrawRectangle(oPen, SelectedRect)
            oPen.Dispose()
        End If

        Dim cPointArray() As Point
        ' ConvPointArray returns Nothing with fewer than two recorded points, so DrawLines, which
        ' needs at least two, is only called for a real line.
        cPointArray = ConvPointArray()
        If Not IsNothing(cPointArray) Then
            Dim oPen As New Pen(Color.Black)
            oPen.DashStyle = Drawing2D.DashStyle.Dash
            e.Graphics.DrawLines(oPen, cPointArray)
            oPen.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Replaces PointArray with 1025 points all set to (-1, -1), the marker for an empty slot.
    ''' </summary>
    Private Sub InitPointArray()

        Dim cnt As Integer

        Erase PointArray
        ReDim PointArray(0 To 1024)
        For cnt = 0 To UBound(PointArray)
            PointArray(cnt).X = -1
            PointArray(cnt).Y = -1
        Next

    End Sub
    ''' <summary>
    ''' Packs the used points, in order, into a new array. A point counts as used only if neither
    ''' coordinate is -1, so a mouse position with x or y equal to -1 is left out of the line.
    ''' Returns Nothing before the first press or with fewer than two points; a press followed by
    ''' three moves gives four points.
    ''' </summary>
    Private Function ConvPointArray() As Point()
        If IsNothing(PointArray) Then Return Nothing

        Dim cnt%
        Dim cnt2%
        Dim Cp(0 To 1024) As Point

        cnt2 = 0
        For cnt = 0 To UBound(PointArray)
            If PointArray(cnt).X <> -1 AndAlso PointArray(cnt).Y <> -1 Then
                Cp(cnt2).X = PointArray(cnt).X
                Cp(cnt2).Y = PointArray(cnt).Y
                cnt2 += 1
            End If
        Next
        If cnt2 = 0 OrElse cnt2 = 1 Then
            Return Nothing
        Else
            ReDim Preserve Cp(0 To cnt2 - 1)
            Return Cp
        End If
    End Function

    ''' <summary>
    ''' The panel changes size with each zoom, so the cache no longer matches and is reset.
    ''' </summary>
    Private Sub pnlPICTURE_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlPICTURE.Resize

        ImageClose(ci)
        pnlPICTURE.Refresh()

    End Sub


    ''' <summary>
    ''' Quarter-size view. Each fixed zoom handler sets zn and pins the panel to Top-Left so its
    ''' size is the explicit one, the original size times zn. It then turns scrolling on, updates
    ''' the two status labels and resets the cache. Example: a 1200 x 800 image becomes a 300 x 200
    ''' panel, and the ratio label shows 0.250.
    ''' </summary>
    Private Sub rdoZOOMRATIO_SMALL_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoZOOMRATIO_SMALL_1.Click
        zn = 0.25
        ZoomType = "zoom"

        Me.pnlPICTURE.SuspendLayout()
        pnlPICTURE.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlPICTURE.Size = New Size(CInt(OriginalBitmap.Width * zn), CInt(OriginalBitmap.Height * zn))
        Me.pnlPICTURE.ResumeLayout()
        pnlPICTURECONTAINER.AutoScroll = True
        tslZoomImageSize.Text = "(仮想パレットの幅:" & Format(pnlPICTURE.Width, "#,##0") & " x 大きさ:" & Format(pnlPICTURE.Height, "#,##0") & ")"
        tslZoomRatio.Text = "(表示倍率:" & Format(zn, "##0.000") & "倍)"
        ImageClose(ci)
        pnlPICTURE.Refresh()
        Me.Tag = "ok"

    End Sub

    ''' <summary>
    ''' Half size; CInt rounds half to even, so a 333 pixel side gives 166.5 and then 166.
    ''' </summary>
    Private Sub rdoZOOMRATIO_SMALL_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoZOOMRATIO_SMALL_2.Click
        zn = 0.5
        ZoomType = "zoom"

        Me.pnlPICTURE.SuspendLayout()
        pnlPICTURE.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlPICTURE.Size = New Size(CInt(OriginalBitmap.Width * zn), CInt(OriginalBitmap.Height * zn))
        Me.pnlPICTURE.ResumeLayout()
        pnlPICTURECONTAINER.AutoScroll = True
        tslZoomImageSize.Text = "(仮想パレットの幅:" & Format(pnlPICTURE.Width, "#,##0") & " x 大きさ:" & Format(pnlPICTURE.Height, "#,##0") & ")"
        tslZoomRatio.Text = "(表示倍率:" & Format(zn, "##0.000") & "倍)"
        ImageClose(ci)
        pnlPICTURE.Refresh()
        Me.Tag = "ok"

    End Sub
    ''' <summary>
    ''' Fits the image height to the container: zn is the container height over the image height.
    ''' Example: a container 600 high and a 1200 x 800 image give zn 0.75 and a 900 x 600 panel.
    ''' Scrolling is turned off in this mode. Called by InitForm and on container resize while in
    ''' this mode.
    ''' </summary>
    Private Sub rdoZOOMRATIO_WINDOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoZOOMRATIO_WINDOW.Click
        zn = pnlPICTURECONTAINER.Height / OriginalBitmap.Height
        Me.pnlPICTURE.SuspendLayout()
        pnlPICTURE.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlPICTURE.Size = New Size(CInt(OriginalBitmap.Width * zn), CInt(OriginalBitmap.Height * zn))

        Me.pnlPICTURE.ResumeLayout()
        pnlPICTURECONTAINER.AutoScroll = False

        ZoomType = "window"
        tslZoomImageSize.Text = "(仮想パレットの幅:" & Format(pnlPICTURE.Width, "#,##0") & " x 大きさ:" & Format(pnlPICTURE.Height, "#,##0") & ")"
        tslZoomRatio.Text = "(表示倍率:" & Format(zn, "##0.000") & "倍)"
        ImageClose(ci)
        pnlPICTURE.Refresh()
        Me.Tag = "ok"
    End Sub

    ''' <summary>
    ''' Actual size; the panel takes the original's size without scaling.
    ''' </summary>
    Private Sub rdoZOOMRATIO_ORIGINAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoZOOMRATIO_ORIGINAL.Click
        zn = 1
        ZoomType = "original"

        Me.pnlPICTURE.SuspendLayout()
        pnlPICTURE.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlPICTURE.Size = OriginalBitmap.Size
        Me.pnlPICTURE.ResumeLayout()
        pnlPICTURECONTAINER.AutoScroll = True
        tslZoomImageSize.Text = "(仮想パレットの幅:" & Format(pnlPICTURE.Width, "#,##0") & " x 大きさ:" & Format(pnlPICTURE.Height, "#,##0") & ")"
        tslZoomRatio.Text = "(表示倍率:" & Format(zn, "##0.000") & "倍)"
        ImageClose(ci)
        pnlPICTURE.Refresh()
        Me.Tag = "ok"
    End Sub

    ''' <summary>
    ''' 1.5 times; a 1200 x 800 image becomes an 1800 x 1200 panel, shown as 1,800 x 1,200 by the
    ''' #,##0 format.
    ''' </summary>
    Private Sub rdoZOOMRATIO_BIG_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoZOOMRATIO_BIG_1.Click
        zn = 1.5
        ZoomType = "zoom"

        Me.pnlPICTURE.SuspendLayout()
        pnlPICTURE.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlPICTURE.Size = New Size(CInt(OriginalBitmap.Width * zn), CInt(OriginalBitmap.Height * zn))
        Me.pnlPICTURE.ResumeLayout()
        pnlPICTURECONTAINER.AutoScroll = True
        tslZoomImageSize.Text = "(仮想パレットの幅:" & Format(pnlPICTURE.Width, "#,##0") & " x 大きさ:" & Format(pnlPICTURE.Height, "#,##0") & ")"
        tslZoomRatio.Text = "(表示倍率:" & Format(zn, "##0.000") & "倍)"
        ImageClose(ci)
        pnlPICTURE.Refresh()
        Me.Tag = "ok"
    End Sub

    ''' <summary>
    ''' Double size; being above 1, it enables the per-pixel path in Paint when interpolation mode 1
    ''' is chosen.
    ''' </summary>
    Private Sub rdoZOOMRATIO_BIG_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoZOOMRATIO_BIG_2.Click
        zn = 2
        ZoomType = "zoom"

        Me.pnlPICTURE.SuspendLayout()
        pnlPICTURE.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        pnlPICTURE.Size = New Size(CInt(OriginalBitmap.Width * zn), CInt(OriginalBitmap.Height * zn))
        Me.pnlPICTURE.ResumeLayout()
        pnlPICTURECONTAINER.AutoScroll = True
        tslZoomImageSize.Text = "(仮想パレットの幅:" & Format(pnlPICTURE.Width, "#,##0") & " x 大きさ:" & Format(pnlPICTURE.Height, "#,##0") & ")"
        tslZoomRatio.Text = "(表示倍率:" & Format(zn, "##0.000") & "倍)"
        ImageClose(ci)
        pnlPICTURE.Refresh()
        Me.Tag = "ok"
    End Sub

    ''' <summary>
    ''' In fit-to-window mode the ratio depends on the container height, so it is recomputed; other
    ''' modes keep their panel size and only redraw.
    ''' </summary>
    Private Sub pnlPICTURECONTAINER2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlPICTURECONTAINER.Resize
        If ZoomType = "window" Then
            Call rdoZOOMRATIO_WINDOW_Click(rdoZOOMRATIO_WINDOW, New System.EventArgs)
        Else
            ImageClose(ci)
            Call pnlPICTURE.Refresh()
        End If

    End Sub

    Private Sub tsmMENU_CLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMENU_CLOSE.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the working copy back to the path it was loaded from, replacing that file.
    ''' </summary>
    Private Sub cmdSAVEFILE_OTHERFILE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVEFILE_OTHERFILE.Click
        PaintingBitmap.Save(c_FilePath)
    End Sub

    ''' <summary>
    ''' Opens the colour balance dialog on the working copy; on OK the adjustment is applied for
    ''' real. PaintingBitmap is rebuilt from BeforeBitmap first, so repeated adjustments do not
    ''' stack. Type 1 adds the dialog's R, G and B values through AddColor; any other type uses them
    ''' as percentages on a colour matrix. The same steps run on a thumbnail, whose histogram then
    ''' feeds MakeHistogram, and the cache is reset so the panel shows the result.
    ''' </summary>
    Private Sub rdoCOLOR_BALANCE_CONVERT_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rdoCOLOR_BALANCE_CONVERT.MouseClick
        Dim frm As New ColorBalanceConvertForm
        frm.SetImage(PaintingBitmap)
        If frm.ShowDialog() = DialogResult.OK Then
            '正式な色補正を行い、表示を変更する
            ImageClose(PaintingBitmap)

            ' Copies BeforeBitmap by drawing it at its own size into a new bitmap, giving a fresh
            ' working copy.
            Dim w_img As New Bitmap(BeforeBitmap.Width, BeforeBitmap.Height)
            Dim w_cg As Graphics = Graphics.FromImage(w_img)
            w_cg.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            w_cg.DrawImage(BeforeBitmap, 0, 0, BeforeBitmap.Width, BeforeBitmap.Height)
            w_cg.Dispose()

            PaintingBitmap = w_img.Clone
            ImageClose(w_img)

            Dim eb As New EditBitmap(PaintingBitmap)
            eb.owner = Me

            If frm.CalcType = 1 Then
                eb.Lock(PaintingBitmap, False)
                eb.AddColor(frm.Convert_Value_R, frm.Convert_Value_G, frm.Convert_Value_B, True)

            Else
                Dim myColorMatrix As New Imaging.ColorMatrix

                ' Diagonal scale per channel with alpha kept at 1: a value of 120 gives 1.2,
                ' raising red by 20 percent, and 50 halves it.
                myColorMatrix.Matrix00 = frm.Convert_Value_R / 100
                myColorMatrix.Matrix11 = frm.Convert_Value_G / 100
                myColorMatrix.Matrix22 = frm.Convert_Value_B / 100
                myColorMatrix.Matrix33 = 1
                myColorMatrix.Matrix44 = 1

                ' Reading from BeforeBitmap, the matrix draw overwrites the working copy, which is
                ' then locked for the histogram pass below.
                eb = New EditBitmap(BeforeBitmap)
                eb.SetColorMatrix(myColorMatrix)
                eb.Draw(PaintingBitmap)
                eb.Lock(PaintingBitmap, False)
            End If

            eb.GetHistogramInfo()
            eb.UnLock(False)
            eb = Nothing

            '表示用の縮小画像の生成

            ImageClose(PaintingBitmapThumbnail)

            Dim thimgSize As Size
            thimgSize = GetResize(sfThumbnailForm.pbxThumbnailImage.Size, BeforeBitmap.Size, False)
            ' The thumbnail is rebuilt from BeforeBitmap at the fitted size so it goes through the
            ' same adjustment as the full image.
            w_img = New Bitmap(thimgSize.Width, thimgSize.Height)
            w_cg = Graphics.FromImage(w_img)
            w_cg.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            w_cg.DrawImage(BeforeBitmap, 0, 0, thimgSize.Width, thimgSize.Height)
            w_cg.Dispose()
            PaintingBitmapThumbnail = w_img.Clone
            ImageClose(w_img)

            eb = New EditBitmap(PaintingBitmapThumbnail)
            If frm.CalcType = 1 Then
                eb.Lock(PaintingBitmapThumbnail, False)
                eb.AddColor(frm.Convert_Value_R, frm.Convert_Value_G, frm.Convert_Value_B, False)
            Else
                Dim myColorMatrix As New Imaging.ColorMatrix

                myColorMatrix.Matrix00 = frm.Convert_Value_R / 100
                myColorMatrix.Matrix11 = frm.Convert_Value_G / 100
                myColorMatrix.Matrix22 = frm.Convert_Value_B / 100
                myColorMatrix.Matrix33 = 1
                myColorMatrix.Matrix44 = 1

                ' The matrix branch reads BeforeBitmapThumbnail; it was fitted from the same
                ' BeforeBitmap size, so it matches the new thumbnail's dimensions.
                eb = New EditBitmap(BeforeBitmapThumbnail)
                eb.SetColorMatrix(myColorMatrix)
                eb.Draw(PaintingBitmapThumbnail)
                eb.Lock(PaintingBitmapThumbnail, False)
            End If
            eb.GetHistogramInfo()
            eb.UnLock(False)

            ' A fresh EditBitmap gathers histogram data from the adjusted thumbnail and is handed
            ' to MakeHistogram, which then skips its own pass.
            eb = New EditBitmap(PaintingBitmapThumbnail)
            eb.Lock(PaintingBitmapThumbnail, False)
            eb.GetHistogramInfo()
            eb.UnLock(False)

            MakeHistogram(eb)

            eb = Nothing
            ImageClose(ci)
            pnlPICTURE.Refresh()

        End If
    End Sub

End Class
