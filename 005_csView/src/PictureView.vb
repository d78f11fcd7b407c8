' A Windows Forms user control that shows the pictures named in ContainerDim, either one or two
' pages at a time (Page mode) or as one tall vertical strip of OriginalBmp (Scroll mode), next to
' a thumbnail bar and a bookmark bar. A toolbar, pvtMAIN, drives it: its buttons change a view
' setting, raise the matching event and redraw. Navigation sets Index and calls ImageDisp.
' ImageDisp calls SetIndex, which sizes each shown page's frame and starts that page's own load
' thread in its ImageInfo; ImageDisp then blocks until the load ends, clones the result under the
' entry's lock and repaints pnlVIEW. After a reset, Init starts a second thread, fileload, that
' decodes neighbours out to FastReadCount on each side and frees those further out. Images, Index
' and the frame sizes are shared by the UI thread and these threads, and ContainerDim (which
' builds Images) and pvtMAIN must be set before any page is shown.
Imports System.Windows.Forms
Imports System.IO
Imports System.Threading

''' <summary>
''' Almost all state sits in private c_ fields behind properties. Setters for view settings also set
''' the matching toolbar icon through pvtMAIN, so pvtMAIN is best set first: most setters skip the
''' icon while it is Nothing, but ThumbnailDisp's setter needs it for the position button.
''' </summary>
Public Class PictureView

    Private c_FolderPath As String
    Private c_FileName As String

    ''' <summary>
    ''' One entry of Images per path in ContainerDim, in the same order. Each entry owns its own
    ''' load thread th, which runs FileRead to decode FilePath into SourceBmp and a copy fitted into
    ''' ImageWidth x ImageHeight into ResizeBmp. Load turns True only once both exist. The entry
    ''' object is also the lock that guards its two bitmaps against the UI thread and the preload
    ''' thread.
    ''' </summary>
    Private Class ImageInfo
        ''' <summary>
        ''' Path handed to csCore.ImageLoader; ImageDisp also reads it to spot .gif pages by their
        ''' extension and to reopen them from the file for animation.
        ''' </summary>
        Public FilePath As String
        Public ViewStyle As String
        ''' <summary>
        ''' The frame the fitted copy must fit into. SetIndex and fileload set it from pnlVIEW
        ''' before a load, and fileload marks the entry unloaded when the frame changes so that the
        ''' copy is made again at the new size.
        ''' </summary>
        Public ImageWidth As Integer
        Public ImageHeight As Integer
        ''' <summary>
        ''' False from construction until a FileRead finishes without error. It is cleared at the
        ''' start of each FileRead, and by fileload when it frees the entry or finds its frame
        ''' changed.
        ''' </summary>
        Public Load As Boolean
        ''' <summary>
        ''' The full decoded picture, replaced by each FileRead while it holds the entry's lock;
        ''' ImageDisp clones it under that lock instead of sharing it with the UI thread.
        ''' </summary>
        Public SourceBmp As Image
        ''' <summary>
        ''' The copy fitted to the frame; ImageDisp clones it as the second page's fitted copy in
        ''' Double style.
        ''' </summary>
        Public ResizeBmp As Image
        ''' <summary>
        ''' Lets fileload and ImageDisp poll this entry's thread: Unstarted means no load was ever
        ''' begun, Stopped means the last load has ended, whether it set Load or not.
        ''' </summary>
        Public ReadOnly Property State() As System.Threading.ThreadState
            Get
                Return th.ThreadState
            End Get
        End Property
        ''' <summary>
        ''' Created unstarted together with the entry. FileLoad replaces it with a fresh Thread for
        ''' every load, so each load has its own object.
        ''' </summary>
        Public WithEvents th As New Threading.Thread(AddressOf FileRead)
        Public Sub New(ByVal Path As String)
            ' A new entry is unloaded and has a 0 x 0 frame until SetIndex or fileload sets one; a
            ' FileRead run on that frame cannot build its bitmap and leaves Load False.
            Load = False
            SourceBmp = Nothing
            FilePath = Path
        End Sub
        ''' <summary>
        ''' Starts a new background decode unless one is running. Running is the zero value of the
        ''' ThreadState flags, so only a thread in exactly that state is left alone; an unstarted,
        ''' ended or blocked (WaitSleepJoin) one is aborted if need be and replaced.
        ''' </summary>
        Public Sub FileLoad()
            If Not th.ThreadState = ThreadState.Running Then
                Try
                    th.Abort()
                Catch ex As Exception
                    '＊"指定されたスレッドは実行されておりません"のエラーを回避
                End Try
                ' A Thread that has been started cannot be started again (ThreadStateException),
                ' which is why a new object is made each time rather than calling Start on the old
                ' one.
                th = New Threading.Thread(AddressOf FileRead)
                th.Start()
            End If
        End Sub
        ''' <summary>
        ''' Runs on th. It releases both old bitmaps, decodes FilePath through csCore.ImageLoader,
        ''' then draws a bicubic copy fitted into ImageWidth x ImageHeight with the aspect ratio
        ''' kept. Any exception, from a failed decode to a zero frame, ends in the empty Catch, so
        ''' failure shows only as Load left False once the thread has stopped.
        ''' </summary>
        Private Sub FileRead()
            ' Load is cleared before the lock is taken, so any reader sees the entry as not loaded
            ' while this thread waits for the lock or works under it.
            Load = False
            ' AllImageClose, ImageDisp and fileload dispose or clone these bitmaps only under the
            ' same lock, so no other thread touches a bitmap while this load replaces it.
            SyncLock Me
            Try
                csCore.ImageModules.ImageClose(SourceBmp)
                csCore.ImageModules.ImageClose(ResizeBmp)
                '--------------------------------------------------------------------------------------------------------
                '＊外部圧縮プログラムを使用して、テンポラリ展開場所にて、Bitmapの作成をする
                Dim CIL As New csCore.ImageLoader(FilePath)
                ' When LoadImage returns False nothing is assigned to SourceBmp here; if it is
                ' Nothing the size reads below throw into the empty Catch and Load stays False.
                If CIL.LoadImage(False) = True Then
                    SourceBmp = CIL.Image
                End If
                '--------------------------------------------------------------------------------------------------------
                Dim CalcWidth, CalcHeight As Integer
                Dim ResWidth, ResHeight As Integer
                CalcWidth = ImageWidth
                CalcHeight = ImageHeight
                ResWidth = SourceBmp.Width
                ResHeight = SourceBmp.Height
                '*元画像を枠のサイズに対して縦横比を維持した大きさに修正する
                ResWidth = CalcWidth
                ' Width first, then both sides shrink if the height overflows. Frame 800 x 600,
                ' source 1600 x 1000: width 800, height Fix(1000 * 0.5) = 500, which fits. Source
                ' 1000 x 1600: height Fix(1600 * 0.8) = 1280 is more than 600, so the width
                ' becomes Fix(800 * 600 / 1280) = 375 and the height 600.
                ResHeight = CInt(Fix(ResHeight * (CalcWidth / SourceBmp.Width)))
                '*縮小後、縮小画像の高さが元画像より大きくなった場合
                If ResHeight > CalcHeight Then
                    ResWidth = CInt(Fix(ResWidth * (CalcHeight / ResHeight)))
                    ResHeight = CalcHeight
                End If
                ' A frame with 0 width or height (ImageWidth never set) gives a 0-sized Bitmap,
                ' which Bitmap rejects with an exception, so the entry is not marked loaded;
                ' CreateFitBitmap avoids that with a 1-pixel minimum.
                ResizeBmp = New Bitmap(ResWidth, ResHeight)
                Dim g As Graphics = Graphics.FromImage(ResizeBmp)
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                g.DrawImage(SourceBmp, 0, 0, ResWidth, ResHeight)
                g.Dispose()
                ' Set only after both bitmaps exist; the waits in ImageDisp and fileload take it
                ' as the sign of a complete load.
                Load = True
            Catch ex As Exception
            End Try
            End SyncLock
        End Sub
    End Class

#Region " 表示モード関連のイベント "
    'DisplaySettingFormのイベントを定義
    Public Event ViewModeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Each ...Changed event is raised by the matching toolbar handler after the new setting is
    ''' stored and before ImageDisp redraws, so listeners can read the new value back through the
    ''' property.
    ''' </summary>
    Public Event ViewStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ViewCourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ViewScrollModeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ViewThumbnailDispChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ViewThumbnailPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ViewBookmarkDispChanged(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region " 移動関連のイベント "
    ''' <summary>
    ''' Raised by the move handlers after the page has moved; ViewClose is raised only by the close
    ''' button.
    ''' </summary>
    Public Event ViewPrev(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ViewNext(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ViewClose(ByVal sender As System.Object, ByVal e As System.EventArgs)
#End Region

#Region " pvtMAIN "
    ''' <summary>
    ''' The toolbar this view drives. The view-setting setters write its button icons, and ImageDisp
    ''' and EnableChangeLocationButtons enable or disable its buttons through it, so it must be set
    ''' before any page is shown.
    ''' </summary>
    Private c_pvtMAIN As PictureViewTool
    Public Property pvtMAIN() As PictureViewTool
        Get
            Return c_pvtMAIN
        End Get
        Set(ByVal Value As PictureViewTool)
            c_pvtMAIN = Value
            ' The toolbar's buttons are joined one to one to the tsb*_Click handlers below.
            If IsNothing(c_pvtMAIN) Then Exit Property
            ' Setting Nothing only clears the link. Each assignment of a toolbar adds these
            ' handlers anew and none is removed here, so assigning the same toolbar twice makes
            ' every click run its handler twice.
            With c_pvtMAIN
                AddHandler .tsbVIEWCLOSE.Click, AddressOf tsbVIEWCLOSE_Click
                AddHandler .tsbVIEWMODE.ButtonClick, AddressOf tsbVIEWMODE_ButtonClick
                AddHandler .tsbVIEWMODE_PAGE.Click, AddressOf tsbVIEWMODE_PAGE_Click
                AddHandler .tsbVIEWMODE_SCROLL.Click, AddressOf tsbVIEWMODE_SCROLL_Click
                AddHandler .tsbVIEWSTYLE.ButtonClick, AddressOf tsbVIEWSTYLE_ButtonClick
                AddHandler .tsbVIEWSTYLE_SINGLE.Click, AddressOf tsbVIEWSTYLE_SINGLE_Click
                AddHandler .tsbVIEWSTYLE_DOUBLE.Click, AddressOf tsbVIEWSTYLE_DOUBLE_Click
                AddHandler .tsbPAINTCOURCE.ButtonClick, AddressOf tsbPAINTCOURCE_ButtonClick
                AddHandler .tsbPAINTCOURCE_LEFT_TO_RIGHT.Click, AddressOf tsbPAINTCOURCE_LEFT_TO_RIGHT_Click
                AddHandler .tsbPAINTCOURCE_RIGHT_TO_LEFT.Click, AddressOf tsbPAINTCOURCE_RIGHT_TO_LEFT_Click
                AddHandler .tsbTHUMBNAILDISP.ButtonClick, AddressOf tsbTHUMBNAILDISP_ButtonClick
                AddHandler .tsbTHUMBNAILDISP_SHOW.Click, AddressOf tsbTHUMBNAILDISP_SHOW_Click
                AddHandler .tsbTHUMBNAILDISP_HIDDEN.Click, AddressOf tsbTHUMBNAILDISP_HIDDEN_Click
                AddHandler .tsbTHUMBNAILPOSITION.ButtonClick, AddressOf tsbTHUMBNAILPOSITION_ButtonClick
                AddHandler .tsbTHUMBNAILPOSITION_LEFT.Click, AddressOf tsbTHUMBNAILPOSITION_LEFT_Click
                AddHandler .tsbTHUMBNAILPOSITION_RIGHT.Click, AddressOf tsbTHUMBNAILPOSITION_RIGHT_Click
                AddHandler .tsbTHUMBNAILPOSITION_BOTTOM.Click, AddressOf tsbTHUMBNAILPOSITION_BOTTOM_Click
                AddHandler .tsbBOOKMARKDISP.ButtonClick, AddressOf tsbBOOKMARKDISP_ButtonClick
                AddHandler .tsbBOOKMARKDISP_SHOW.Click, AddressOf tsbBOOKMARKDISP_SHOW_Click
                AddHandler .tsbBOOKMARKDISP_HIDDEN.Click, AddressOf tsbBOOKMARKDISP_HIDDEN_Click
                AddHandler .tsbMOVE_LEFT.Click, AddressOf tsbMOVE_LEFT_Click
                AddHandler .tsbMOVE_LEFT_ONE.Click, AddressOf tsbMOVE_LEFT_ONE_Click
                AddHandler .tsbMOVE_LEFT_MAX.Click, AddressOf tsbMOVE_LEFT_MAX_Click
                AddHandler .tsbMOVE_RIGHT.Click, AddressOf tsbMOVE_RIGHT_Click
                AddHandler .tsbMOVE_RIGHT_ONE.Click, AddressOf tsbMOVE_RIGHT_ONE_Click
                AddHandler .tsbMOVE_RIGHT_MAX.Click, AddressOf tsbMOVE_RIGHT_MAX_Click
            End With
        End Set
    End Property
#End Region

#Region " isAnimate "
    ''' <summary>
    ''' Set from SystemSetting.cfg by InitForm. When True, ImageDisp animates a first page whose
    ''' path ends in .gif by reopening it from its file.
    ''' </summary>
    Private c_isAnimate As Boolean
    Public Property isAnimate() As Boolean
        Get
            Return c_isAnimate
        End Get
        Set(ByVal Value As Boolean)
            c_isAnimate = Value
        End Set
    End Property
#End Region

#Region " IMVBackColorOption "
    Private c_IMVBackColorOption As String
    Public Property IMVBackColorOption() As String
        Get
            Return c_IMVBackColorOption
        End Get
        Set(ByVal Value As String)
            c_IMVBackColorOption = Value
        End Set
    End Property
#End Region

#Region " IMVBackColor "
    ''' <summary>
    ''' Fills pnlVIEW behind the pictures in both modes, and is also the Scroll-mode cell back
    ''' colour given to the board painter.
    ''' </summary>
    Private c_IMVBackColor As Color
    Public Property IMVBackColor() As Color
        Get
            Return c_IMVBackColor
        End Get
        Set(ByVal Value As Color)
            c_IMVBackColor = Value
        End Set
    End Property
#End Region

#Region " IMVBackColorOpacityOption "
    ''' <summary>
    ''' This and IMVBackColorOpacityValue go only to the Scroll-mode painter; Page mode paints a
    ''' plain fill.
    ''' </summary>
    Private c_IMVBackColorOpacityOption As String
    Public Property IMVBackColorOpacityOption() As String
        Get
            Return c_IMVBackColorOpacityOption
        End Get
        Set(ByVal Value As String)
            c_IMVBackColorOpacityOption = Value
        End Set
    End Property
#End Region

#Region " IMVBackColorOpacityValue "
    Private c_IMVBackColorOpacityValue As Integer
    Public Property IMVBackColorOpacityValue() As Integer
        Get
            Return c_IMVBackColorOpacityValue
        End Get
        Set(ByVal Value As Integer)
            c_IMVBackColorOpacityValue = Value
        End Set
    End Property
#End Region

#Region " MultiThreadMode "
    Private c_MultiThreadMode As Boolean
#End Region

#Region " ViewBoardPaintMode "
    Private c_ViewBoardPaintMode As String
#End Region

#Region " ViewMode "
    ''' <summary>
    ''' Page shows one or two pages at Index with the move buttons; Scroll shows every picture of
    ''' OriginalBmp one above the other, moved by vsbFLP and the mouse wheel.
    ''' </summary>
    Private c_ViewMode As csCore.pvViewMode
    Public Property ViewMode() As csCore.pvViewMode
        Get
            Return c_ViewMode
        End Get
        Set(ByVal Value As csCore.pvViewMode)
            c_ViewMode = Value
            ' The value is stored before the switch, so a Case Else reassignment overwrites it
            ' with Page. Switching to Scroll rebuilds OriginalBmp from ContainerBmp, which
            ' SetMainScrollBar and Scroll-mode painting read.
            Select Case c_ViewMode
                Case csCore.pvViewMode.Page
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbVIEWMODE.ImageKey = "detailview-mode-1"
                    End If
                Case csCore.pvViewMode.Scroll
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbVIEWMODE.ImageKey = "detailview-mode-2"
                    End If
                    '-----------------------------------------------------------------------------------------------------
                    If Not IsNothing(c_ContainerBmp) Then
                        ' Runs only while ContainerBmp is set; otherwise OriginalBmp is left as it
                        ' was. The control is disabled while every file is opened and decoded,
                        ' behind a splash form whose bar takes one step per picture (prgMaximum
                        ' equals the count).
                        Me.Enabled = False
                        Dim NextProgressInc As Integer = c_ContainerBmp.Count - 1 + 1
                        Dim SplashForm As New csCore.SplashForm
                        SplashForm.prgValue = 0
                        SplashForm.prgMaximum = NextProgressInc
                        SplashForm.Text = "表示モードを切り替えています"
                        SplashForm.Msg = "表示モードを切り替えています"
                        SplashForm.Show(Me)
                        Dim BMI As csCore.BitmapInfo
                        ' Any earlier list is dropped and a new one made, one entry per
                        ' ContainerBmp picture in the same order.
                        If Not IsNothing(c_OriginalBmp) Then
                            c_OriginalBmp.Clear()
                            c_OriginalBmp = Nothing
                        End If
                        c_OriginalBmp = New List(Of csCore.BitmapInfo)
                        For b As Integer = 0 To c_ContainerBmp.Count - 1
                            SplashForm.PerformStep()
                            BMI = New csCore.BitmapInfo
                            BMI.Type = "file"
                            BMI.FileInfo.FolderPath = c_ContainerBmp.Item(b).FileInfo.FolderPath
                            BMI.FileInfo.FileName = c_ContainerBmp.Item(b).FileInfo.FileName
                            ' Each picture keeps its FileStream open in FStream, because an image
                            ' made by Image.FromStream needs its stream for the whole of its life;
                            ' ImageDispose closes these streams.
                            BMI.FStream = New FileStream(c_ContainerBmp.Item(b).FileInfo.FolderPath & "/" & c_ContainerBmp.Item(b).FileInfo.FileName, FileMode.Open, FileAccess.Read)
                            ' The two False arguments turn off embedded colour management and
                            ' up-front validation of the image data.
                            BMI.SourceBmp = Image.FromStream(BMI.FStream, False, False)
                            c_OriginalBmp.Add(BMI)
                        Next
                        SplashForm.Close()
                        SplashForm.Dispose()
                        SplashForm = Nothing
                        ' Called with no value (-1), so the bar's range is rebuilt for the new
                        ' strip and its position is left at 0.
                        SetMainScrollBar()
                        Me.Enabled = True
                    End If
                Case Else
                    ' Any value other than Page or Scroll is replaced by Page, running this setter
                    ' once more.
                    ViewMode = csCore.pvViewMode.Page
            End Select
        End Set
    End Property
#End Region

#Region " ViewStyle "
    Private c_ViewStyle As csCore.pvViewStyle
    Public Property ViewStyle() As csCore.pvViewStyle
        Get
            Return c_ViewStyle
        End Get
        Set(ByVal Value As csCore.pvViewStyle)
            c_ViewStyle = Value
            Select Case c_ViewStyle
                Case csCore.pvViewStyle.Single
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbVIEWSTYLE.ImageKey = "detailview-style-1"
                    End If
                    ' Single centres one page (Center1) with no gap; Double uses Center2, under
                    ' which Paint butts the two pages against a 10-pixel gap. ImageDisp sets
                    ' ViewMargin again from the style on every call.
                    ViewPosition = csCore.pvViewPosition.Center1
                    ViewMargin = 0
                Case csCore.pvViewStyle.Double
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbVIEWSTYLE.ImageKey = "detailview-style-2"
                    End If
                    ViewPosition = csCore.pvViewPosition.Center2
                    ViewMargin = 10
                Case Else
                    ' Unknown values fall back to Single by re-entering the setter.
                    ViewStyle = csCore.pvViewStyle.Single
            End Select
        End Set
    End Property
#End Region

#Region " ViewCource "
    Private c_ViewCource As csCore.pvViewCource
    Public Property ViewCource() As csCore.pvViewCource
        Get
            Return c_ViewCource
        End Get
        Set(ByVal Value As csCore.pvViewCource)
            c_ViewCource = Value
            Select Case c_ViewCource
                Case csCore.pvViewCource.LeftToRight
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbPAINTCOURCE.ImageKey = "detailview-viewcource-1"
                    End If
                Case csCore.pvViewCource.RightToLeft
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbPAINTCOURCE.ImageKey = "detailview-viewcource-2"
                    End If
                Case Else
                    ' Unknown values become LeftToRight. The course decides which toolbar side
                    ' counts as back in EnableChangeLocationButtons, which side the first page is
                    ' drawn on in Paint, and the sign of each step in MovePictureLocation.
                    ViewCource = csCore.pvViewCource.LeftToRight
            End Select
        End Set
    End Property
#End Region

#Region " ViewScrollMode "
    Private c_ViewScrollMode As String
#End Region

#Region " ThumbnailDisp "
    Private c_ThumbnailDisp As Boolean
    Public Property ThumbnailDisp() As Boolean
        Get
            Return c_ThumbnailDisp
        End Get
        Set(ByVal Value As Boolean)
            ' A Select Case on a Boolean, where Not IsTrue is False. The thumbnail position button
            ' can be used only while thumbnails are shown; ThumbnailBarDispSet applies the layout.
            Const IsTrue As Boolean = True
            c_ThumbnailDisp = Value
            Select Case c_ThumbnailDisp
                Case Not IsTrue
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbTHUMBNAILDISP.ImageKey = "detailview-thumbnail-hide"
                    End If
                    pvtMAIN.tsbTHUMBNAILPOSITION.Enabled = False
                Case IsTrue
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbTHUMBNAILDISP.ImageKey = "detailview-thumbnail-show"
                    End If
                    pvtMAIN.tsbTHUMBNAILPOSITION.Enabled = True
            End Select
        End Set
    End Property
#End Region

#Region " ThumbnailDock "
    Private c_ThumbnailPosition As csCore.pvThumbnailPosition
    Public Property ThumbnailPosition() As csCore.pvThumbnailPosition
        Get
            Return c_ThumbnailPosition
        End Get
        Set(ByVal Value As csCore.pvThumbnailPosition)
            c_ThumbnailPosition = Value
            ' Only Left, Right and Bottom get an icon; any other value, Top included, is replaced
            ' by Bottom, so ThumbnailBarDispSet never receives Top.
            Select Case c_ThumbnailPosition
                Case csCore.pvThumbnailPosition.Left
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbTHUMBNAILPOSITION.ImageKey = "detailview-thumbnail-position-left"
                    End If
                Case csCore.pvThumbnailPosition.Right
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbTHUMBNAILPOSITION.ImageKey = "detailview-thumbnail-position-right"
                    End If
                Case csCore.pvThumbnailPosition.Bottom
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbTHUMBNAILPOSITION.ImageKey = "detailview-thumbnail-position-bottom"
                    End If
                Case Else
                    ThumbnailPosition = csCore.pvThumbnailPosition.Bottom
            End Select
        End Set
    End Property
#End Region

#Region " BookmarkDisp "
    Private c_BookmarkDisp As Boolean
    Public Property BookmarkDisp() As Boolean
        Get
            Return c_BookmarkDisp
        End Get
        Set(ByVal Value As Boolean)
            Const IsTrue As Boolean = True
            c_BookmarkDisp = Value
            ' Only the icon changes here; BookmarkBarDispSet applies the bar's width.
            Select Case c_BookmarkDisp
                Case Not IsTrue
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbBOOKMARKDISP.ImageKey = "detailview-bookmark-hide"
                    End If
                Case IsTrue
                    If Not IsNothing(pvtMAIN) Then
                        pvtMAIN.tsbBOOKMARKDISP.ImageKey = "detailview-bookmark-show"
                    End If
            End Select
        End Set
    End Property
#End Region

#Region " ViewPosition "
    ''' <summary>
    ''' Written by the ViewStyle setter. Paint reads Center2 to butt two pages against the gap; any
    ''' other value centres each page in its own half.
    ''' </summary>
    Private c_ViewPosition As csCore.pvViewPosition
    Public Property ViewPosition() As csCore.pvViewPosition
        Get
            Return c_ViewPosition
        End Get
        Set(ByVal Value As csCore.pvViewPosition)
            c_ViewPosition = Value
        End Set
    End Property
#End Region

#Region " ViewMargin "
    ''' <summary>
    ''' Gap in pixels between the two pages in Double style, also taken off the panel width before
    ''' it is halved: 810 wide with a margin of 10 gives two 400-pixel frames.
    ''' </summary>
    Private c_ViewMargin As Integer
    Public Property ViewMargin() As Integer
        Get
            Return c_ViewMargin
        End Get
        Set(ByVal Value As Integer)
            c_ViewMargin = Value
        End Set
    End Property
#End Region

#Region " ZoomRatio "
    ''' <summary>
    ''' Scale for drawing. In Page mode it multiplies the fitted page's size; in Scroll mode it goes
    ''' to the board painter and the cell size. The mouse handlers move it along a fixed ladder, up
    ''' to 2.0 in Page mode and 1.0 in Scroll mode, and leave a value not on the ladder unchanged.
    ''' </summary>
    Private c_ZoomRatio As Single
    Public Property ZoomRatio() As Single
        Get
            Return c_ZoomRatio
        End Get
        Set(ByVal Value As Single)
            c_ZoomRatio = Value
        End Set
    End Property
#End Region

#Region " ContainerBmp "
    ''' <summary>
    ''' Per-picture entries with FileInfo (folder, name, album) and a Checked flag. The thumbnail
    ''' bar paints them, the switch to Scroll mode reopens their files into OriginalBmp, and the
    ''' queue menu picks one by index.
    ''' </summary>
    Private c_ContainerBmp As List(Of csCore.BitmapInfo)
    Public Property ContainerBmp() As List(Of csCore.BitmapInfo)
        Get
            Return c_ContainerBmp
        End Get
        Set(ByVal Value As List(Of csCore.BitmapInfo))
            c_ContainerBmp = Value
        End Set
    End Property
#End Region

#Region " OriginalBmp "
    ''' <summary>
    ''' Refills OriginalBmp, which must already exist, with one freshly decoded picture per
    ''' ContainerBmp entry, closing each stream once LoadImageFromStream returns.
    ''' </summary>
    Private Sub LoadOriginalBmp()
        c_OriginalBmp.Clear()
        Dim CBmp As csCore.BitmapInfo
        For b As Integer = 0 To c_ContainerBmp.Count - 1
            '-------------------------------------------------------------------------------------------
            CBmp = New csCore.BitmapInfo
            CBmp.Type = "file"
            CBmp.FileInfo.FolderPath = c_ContainerBmp.Item(b).FileInfo.FolderPath
            CBmp.FileInfo.FileName = c_ContainerBmp.Item(b).FileInfo.FileName
            CBmp.FStream = New FileStream(c_ContainerBmp.Item(b).FileInfo.FolderPath & "/" & c_ContainerBmp.Item(b).FileInfo.FileName, FileMode.Open, FileAccess.Read)
            CBmp.SourceBmp = csCore.ImageModules.LoadImageFromStream(CBmp.FStream, False, False)
            CBmp.FStream.Close()
            c_OriginalBmp.Add(CBmp)
        Next
    End Sub
    ''' <summary>
    ''' The Scroll-mode strip: one entry per ContainerBmp picture, indexed like it. The ViewMode
    ''' setter builds it; MouseDown sums its entries' ThumbBmp heights to find a picture's offset in
    ''' the strip.
    ''' </summary>
    Private c_OriginalBmp As List(Of csCore.BitmapInfo)
    Public Property OriginalBmp() As List(Of csCore.BitmapInfo)
        Get
            Return c_OriginalBmp
        End Get
        Set(ByVal Value As List(Of csCore.BitmapInfo))
            c_OriginalBmp = Value
        End Set
    End Property
#End Region

#Region " ContainerDim "
    'PictureDataContainer内にkeyにて格納された全ての添付ファイルの情報を格納する配列
    '*数におけるFileContainerとの差異は、表示モードにより、表示できない情報が排斥されており、  
    'かつ表示における処理順が設定されている
    Private c_ContainerDim() As String
    Public Property ContainerDim() As String()
        Get
            Return c_ContainerDim
        End Get
        Set(ByVal Value() As String)
            c_ContainerDim = Value
            ' A new list aborts the preload thread, whose loop indexes Images, then replaces
            ' Images with one unloaded entry per path; an empty array gives an empty Images. th
            ' may be Nothing or already ended; the Catch swallows either case. Setting Nothing
            ' only clears the field and leaves Images for ImageDispose to clear.
            If Not IsNothing(Value) Then
                Try
                    th.Abort()
                Catch ex As Exception
                    '＊"指定されたスレッドは実行されておりません"のエラーを回避
                End Try
                Images = Nothing
                ReDim Images(UBound(Value))
                For b As Integer = 0 To UBound(Images)
                    Images(b) = New ImageInfo(Value(b))
                Next
            End If
        End Set
    End Property
#End Region

#Region " ContainerIndexs "
    Private c_ContainerIndexs As List(Of Integer)
    Public Property ContainerIndexs() As List(Of Integer)
        Get
            Return c_ContainerIndexs
        End Get
        Set(ByVal Value As List(Of Integer))
            c_ContainerIndexs = Value
        End Set
    End Property
#End Region

#Region " Index "
    ''' <summary>
    ''' Zero-based position in ContainerDim and Images of the first shown page; in Double style the
    ''' page after it is the second of the pair. ImageDisp may lower it by one so the last pair is
    ''' whole.
    ''' </summary>
    Private c_Index As Integer
    Public Property Index() As Integer
        Get
            Return c_Index
        End Get
        Set(ByVal Value As Integer)
            c_Index = Value
        End Set
    End Property
#End Region

#Region " hasBmpRect "
    ''' <summary>
    ''' Maps each drawn Rectangle to a picture number and is rebuilt on every paint. Page mode
    ''' stores 0 and 1 for the two pages, counted from Index; Scroll mode stores what the board
    ''' painter returns, which MouseDown and the queue menu treat as places in the whole list.
    ''' </summary>
    Private c_hasBmpRect As Hashtable
    Public Property hasBmpRect() As Hashtable
        Get
            Return c_hasBmpRect
        End Get
        Set(ByVal Value As Hashtable)
            c_hasBmpRect = Value
        End Set
    End Property
#End Region

#Region " Processing "
    Private c_Processing As Boolean
    Public Property Processing() As Boolean
        Get
            Return c_Processing
        End Get
        Set(ByVal Value As Boolean)
            c_Processing = Value
        End Set
    End Property
#End Region

#Region " Suspend "
    ''' <summary>
    ''' While True, Form_Resize does nothing. The constructor holds it around InitializeComponent
    ''' and the style handlers hold it around their event, so layout changes made then do not start
    ''' a full reload.
    ''' </summary>
    Private c_Suspend As Boolean
    Public Property Suspend() As Boolean
        Get
            Return c_Suspend
        End Get
        Set(ByVal Value As Boolean)
            c_Suspend = Value
        End Set
    End Property
#End Region

#Region " DispTagInfo "
    Private c_DispTagInfo As Boolean
    Public Property DispTagInfo() As Boolean
        Get
            Return c_DispTagInfo
        End Get
        Set(ByVal Value As Boolean)
            c_DispTagInfo = Value
        End Set
    End Property
#End Region

#Region " ThumbnailTextBackColor "
    ''' <summary>
    ''' This and ThumbnailTextForeColor go only to the Scroll-mode painter.
    ''' </summary>
    Private c_ThumbnailTextBackColor As Color
    Public Property ThumbnailTextBackColor() As Color
        Get
            Return c_ThumbnailTextBackColor
        End Get
        Set(ByVal Value As Color)
            c_ThumbnailTextBackColor = Value
        End Set
    End Property
#End Region

#Region "  "
    Private c_ThumbnailTextForeColor As Color
    Public Property ThumbnailTextForeColor() As Color
        Get
            Return c_ThumbnailTextForeColor
        End Get
        Set(ByVal Value As Color)
            c_ThumbnailTextForeColor = Value
        End Set
    End Property
#End Region

#Region " ThumbnailBarSize "
    ''' <summary>
    ''' The thumbnail cell size stays 30 pixels under the bar size: 250 gives 220, both here and
    ''' through the setter.
    ''' </summary>
    Private c_ThumbnailBarSize As Integer = 250
    Private c_ThumbnailPCLSize As Integer = 220
    Public Property ThumbnailBarSize() As Integer
        Get
            Return c_ThumbnailBarSize
        End Get
        Set(ByVal Value As Integer)
            c_ThumbnailBarSize = Value
            c_ThumbnailPCLSize = c_ThumbnailBarSize - 30
        End Set
    End Property
#End Region

#Region " Image1 "
    ''' <summary>
    ''' CurrentBm1 and CurrentBm2 hold the UI thread's own copies of the shown pages, cloned from
    ''' Images so the load threads can free theirs at any time; CurrentCi1 and CurrentCi2 hold the
    ''' copies fitted to the frame that Paint draws. AnimateImage1 is set once the first page is
    ''' animated.
    ''' </summary>
    Private CurrentBm1 As Bitmap
    Private CurrentCi1 As Bitmap
    Private AnimateImage1 As Boolean
    ''' <summary>
    ''' Releases the current first page and its fitted copy and, unless the path is empty, loads a
    ''' new page from that file; the stream is closed once LoadImageFromStream returns. Nothing is
    ''' repainted here.
    ''' </summary>
    Public WriteOnly Property Image1() As String
        Set(ByVal value As String)
            Call csCore.ImageModules.ImageClose(CurrentBm1)
            Call csCore.ImageModules.ImageClose(CurrentCi1)
            If Len(value) = 0 Then Exit Property
            Dim IMFStream As New System.IO.FileStream(value, IO.FileMode.Open, IO.FileAccess.Read)
            CurrentBm1 = CType(csCore.ImageModules.LoadImageFromStream(IMFStream, False, True), Bitmap)
            IMFStream.Close()
        End Set
    End Property
#End Region
#Region " Image2 "
    Private CurrentBm2 As Bitmap
    Private CurrentCi2 As Bitmap
    Private AnimateImage2 As Boolean
    ''' <summary>
    ''' Same as Image1 for the second page of a Double spread.
    ''' </summary>
    Public WriteOnly Property Image2() As String
        Set(ByVal value As String)
            Call csCore.ImageModules.ImageClose(CurrentBm2)
            Call csCore.ImageModules.ImageClose(CurrentCi2)
            If Len(value) = 0 Then Exit Property
            Dim IMFStream As New System.IO.FileStream(value, IO.FileMode.Open, IO.FileAccess.Read)
            CurrentBm2 = CType(csCore.ImageModules.LoadImageFromStream(IMFStream, False, True), Bitmap)
            IMFStream.Close()
        End Set
    End Property
#End Region

#Region " FormSize "
    Public Property FormSize() As Size
        Get
            Return Me.Size
        End Get
        Set(ByVal Value As Size)
            Me.Size = Value
            ' PanelReSize must run before the next paint, since Paint takes the frames from
            ' pnlVIEW's size; the fitted copies are then dropped so that paint fits them again.
            PanelReSize()
            If Not IsNothing(CurrentCi1) Then
                CurrentCi1.Dispose()
            End If
            CurrentCi1 = Nothing
            If Not IsNothing(CurrentCi2) Then
                CurrentCi2.Dispose()
            End If
            CurrentCi2 = Nothing
        End Set
    End Property
#End Region

#Region " ProjectPath "
    Private c_ProjectPath As String
    Public Property ProjectPath() As String
        Get
            Return c_ProjectPath
        End Get
        Set(ByVal value As String)
            c_ProjectPath = value
        End Set
    End Property
#End Region

#Region " QueueList "
    Private c_QueueList As List(Of csCore.QueueInfo)
    Public Property QueueList() As List(Of csCore.QueueInfo)
        Get
            Return c_QueueList
        End Get
        Set(ByVal value As List(Of csCore.QueueInfo))
            c_QueueList = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Puts pnlVIEW at the top-left of its cell and sizes it to the width of column 2 and the
    ''' height of row 1, turned into whole pixels by CInt.
    ''' </summary>
    Private Sub PanelReSize()
        Me.pnlVIEW.Location = New Point(0, 0)
        Me.pnlVIEW.Size = New Size(CInt(Me.CsTableLayoutPanel1.ColumnStyles(2).Width), CInt(Me.CsTableLayoutPanel1.RowStyles(1).Height))
    End Sub

    ''' <summary>
    ''' Releases everything the view holds: the shown copies, the preload thread, the Scroll-mode
    ''' pictures with their open streams, and Images last. Afterwards ContainerDim and Images are
    ''' Nothing, so ImageDisp returns at once and fileload stops at its next pass until a new
    ''' ContainerDim is set.
    ''' </summary>
    Public Sub ImageDispose()
        ImageAnimator.StopAnimate(CurrentCi1, AddressOf AnimateImage_Stop)
        Call csCore.ImageModules.ImageClose(CurrentBm1)
        Call csCore.ImageModules.ImageClose(CurrentCi1)
        Call csCore.ImageModules.ImageClose(CurrentBm2)
        Call csCore.ImageModules.ImageClose(CurrentCi2)
        '-----------------------------------------------------------------------------------------------------
        ' The preload thread indexes into Images, so it is stopped before Images is cleared.
        Try
            th.Abort()
        Catch ex As Exception
        End Try
        ' With Nothing the ContainerDim setter only clears the field, so this does not rebuild
        ' Images.
        ContainerDim = Nothing
        If Not IsNothing(c_OriginalBmp) Then
            For b As Integer = 0 To c_OriginalBmp.Count - 1
                Call csCore.ImageModules.ImageClose(c_OriginalBmp(b).SourceBmp)
                Call csCore.ImageModules.ImageClose(c_OriginalBmp(b).ThumbBmp)
                c_OriginalBmp(b).FStream.Close()
                c_OriginalBmp(b).FStream.Dispose()
            Next
            c_OriginalBmp.Clear()
        End If
        Images = Nothing
        ' A forced collection hands back the memory of the large bitmaps now instead of at some
        ' later collection.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Releases the bitmaps of every entry before SetIndex loads the shown pages again. Load flags
    ''' are not changed here. Images must not be Nothing.
    ''' </summary>
    Private Sub AllImageClose()
        For n As Integer = 0 To Images.Count - 1
            SyncLock Images(n)
            Call csCore.ImageModules.ImageClose(Images(n).SourceBmp)
            Call csCore.ImageModules.ImageClose(Images(n).ResizeBmp)
            End SyncLock
        Next
    End Sub

    ''' <summary>
    ''' How many pictures on each side of the start fileload keeps decoded; from the sixth step
    ''' outward it frees them instead.
    ''' </summary>
    Private FastReadCount As Integer = 5
    Private Images() As ImageInfo
    ''' <summary>
    ''' Moves to value and gets the shown page or pages loading: every decoded bitmap is released,
    ''' the frames are set from pnlVIEW (whole width for Single, half less the gap for Double), the
    ''' preload thread is stopped and dropped, and each shown page not yet loaded, or every shown
    ''' page when ResetImage is True, gets a new FileRead. value must lie inside Images;
    ''' MovePictureLocation clamps it before it arrives.
    ''' </summary>
    Public Sub SetIndex(ByVal value As Integer, Optional ByVal ResetImage As Boolean = False)
        Dim sIndex As Integer = Index
        Index = value
        If Not IsNothing(Images) Then
            AllImageClose()
            If ViewStyle = csCore.pvViewStyle.Single Then
                Images(Index).ImageWidth = pnlVIEW.Width
            Else
                ' pnlVIEW 810 wide with ViewMargin 10 gives (810 - 10) / 2 = 400. CInt rounds
                ' halves to even, so 811 wide gives 400.5, rounded to 400.
                Images(Index).ImageWidth = CInt((pnlVIEW.Width - ViewMargin) / 2)
            End If
            Images(Index).ImageHeight = pnlVIEW.Height
            If ViewStyle = csCore.pvViewStyle.Double Then
                ' The second page exists only while Index + 1 is still inside the array; with an
                ' odd count the last page is shown alone.
                If UBound(Images) >= Index + 1 Then
                    Images(Index + 1).ImageWidth = CInt((pnlVIEW.Width - ViewMargin) / 2)
                    Images(Index + 1).ImageHeight = pnlVIEW.Height
                End If
            End If
            ' After this th is Nothing until Init makes a new one; only a call with ResetImage
            ' True runs Init below, so a plain move does not restart preloading.
            If Not IsNothing(th) Then
                Try
                    th.Abort()
                Catch ex As Exception
                    '＊"指定されたスレッドは実行されておりません"のエラーを回避
                End Try
                th = Nothing
            End If
            ' A page already loaded at its frame is reused; ResetImage forces a new decode, as
            ' after a resize.
            If Images(Index).Load = False OrElse ResetImage = True Then
                Images(Index).FileLoad()
            End If
            If ViewStyle = csCore.pvViewStyle.Double Then
                If UBound(Images) >= Index + 1 Then
                    If Images(Index + 1).Load = False OrElse ResetImage = True Then
                        Images(Index + 1).FileLoad()
                    End If
                End If
            End If
            If ResetImage = True Then
                Init()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Suspend stays True until the designer's controls exist, so Form_Resize cannot run against
    ''' them half-built. The style flags make the control paint fully (Opaque) into a double buffer
    ''' and repaint on every resize; pnlVIEW's Paint is joined here by hand because its handler has
    ''' no Handles clause.
    ''' </summary>
    Public Sub New()
        Suspend = True
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.Selectable, True)
        Me.SetStyle(ControlStyles.Opaque, True)
        ZoomRatio = 1.0
        Suspend = False
        DispTagInfo = False
        AddHandler pnlVIEW.Paint, AddressOf pnlVIEW_Paint
    End Sub

    ''' <summary>
    ''' Starts the preload thread on fileload from the current Index. ContainerDim and Images must
    ''' be set first.
    ''' </summary>
    Public Sub Init()
        pnlVIEW.Select()
        th = New Thread(AddressOf Me.fileload)
        th.Start()
    End Sub

    ''' <summary>
    ''' The preload thread. SetIndex, the ContainerDim setter and ImageDispose abort it, and
    ''' fileload reads its state inside its waits to notice that.
    ''' </summary>
    Private th As System.Threading.Thread
    ''' <summary>
    ''' Walks outward from StartIndex one step per pass: step n looks at StartIndex - n and
    ''' StartIndex + n, each clamped to the array. For n up to FastReadCount it sets each picture's
    ''' frame and loads it if needed, waiting for both before the next step; beyond that it frees
    ''' the two pictures instead. The walk stops once both sides have passed the ends.
    ''' </summary>
    Private Sub fileload()
        Dim NextImagePos, BeforeImagePos, CountNumber As Integer
        Dim ConditionH, ConditionW As Integer
        ' StartIndex is read once, so a later change of Index does not move this walk; SetIndex
        ' stops it and Init starts a new one instead.
        Dim StartIndex As Integer = Index
        CountNumber = 1
        ' The pass count is bounded by the number of pictures, but the Exit For below usually ends
        ' it sooner; Images turning Nothing, as ImageDispose does, ends it at once.
        For m As Integer = 0 To UBound(ContainerDim)
            If IsNothing(Images) Then
                Exit Sub
            End If
            ' With 10 pictures (UBound 9) and StartIndex 3: n = 1 loads 2 and 4, n = 3 loads 0 and
            ' 6; n = 4 clamps the back side to 0, already loaded, and loads 7; n = 6 is past
            ' FastReadCount, keeps the clamped 0 and frees 9 = 3 + 6; n = 7 gives -4 and 10, both
            ' outside, and ends the walk.
            BeforeImagePos = StartIndex + (CountNumber * -1)
            NextImagePos = StartIndex + (CountNumber * 1)
            '-----------------------------------------------------------------------------------------------------
            '最大枚数または最小枚数に到達している場合
            If BeforeImagePos < 0 And NextImagePos > UBound(Images) Then
                Exit For
            ElseIf BeforeImagePos < 0 Then
                BeforeImagePos = 0
            End If
            If NextImagePos > UBound(Images) Then
                NextImagePos = UBound(Images)
            End If
            '-----------------------------------------------------------------------------------------------------
            If FastReadCount < CountNumber Then
                ' A side clamped to an end is left loaded: that end is nearer than FastReadCount.
                If BeforeImagePos = StartIndex - CountNumber Then
                    SyncLock Images(BeforeImagePos)
                    If Not IsNothing(Images(BeforeImagePos).SourceBmp) Then
                        Images(BeforeImagePos).SourceBmp.Dispose()
                    End If
                    If Not IsNothing(Images(BeforeImagePos).ResizeBmp) Then
                        Images(BeforeImagePos).ResizeBmp.Dispose()
                    End If
                    Images(BeforeImagePos).Load = False
                    End SyncLock
                End If
                If NextImagePos = StartIndex + CountNumber Then
                    SyncLock Images(NextImagePos)
                    If Not IsNothing(Images(NextImagePos).SourceBmp) Then
                        Images(NextImagePos).SourceBmp.Dispose()
                    End If
                    If Not IsNothing(Images(NextImagePos).ResizeBmp) Then
                        Images(NextImagePos).ResizeBmp.Dispose()
                    End If
                    Images(NextImagePos).Load = False
                    End SyncLock
                End If
            Else
                ' Every neighbour gets the frame of one page in the current style, the same rule
                ' as SetIndex, so a later ImageDisp can use it as loaded unless the panel has
                ' changed size since.
                If ViewStyle = csCore.pvViewStyle.Single Then
                    ConditionW = pnlVIEW.Width
                Else
                    ConditionW = CInt((pnlVIEW.Width - ViewMargin) / 2)
                End If
                ConditionH = pnlVIEW.Height
                '------------------------------------------------------------------------------------------------------------
                If ConditionW <> Images(BeforeImagePos).ImageWidth Then
                    Images(BeforeImagePos).Load = False
                    Images(BeforeImagePos).ImageWidth = ConditionW
                End If
                If ConditionH <> Images(BeforeImagePos).ImageHeight Then
                    Images(BeforeImagePos).Load = False
                    Images(BeforeImagePos).ImageHeight = ConditionH
                End If
                '------------------------------------------------------------------------------------------------------------
                If ConditionW <> Images(NextImagePos).ImageWidth Then
                    Images(NextImagePos).Load = False
                    Images(NextImagePos).ImageWidth = ConditionW
                End If
                If ConditionH <> Images(NextImagePos).ImageHeight Then
                    Images(NextImagePos).Load = False
                    Images(NextImagePos).ImageHeight = ConditionH
                End If
                '--------------------------------------------------------------------------------------------
                Try
                    ' Both sides load at once on their own threads; the loops below then wait for
                    ' each before the next step starts.
                    If Not Images(BeforeImagePos).Load Then
                        Images(BeforeImagePos).FileLoad()
                    End If
                    If Not Images(NextImagePos).Load Then
                        Images(NextImagePos).FileLoad()
                    End If
                    '--------------------------------------------------------------------------------------------
                    Try
                        Do Until Images(BeforeImagePos).Load OrElse Images(BeforeImagePos).State = ThreadState.Stopped
                            ' This loop spins without sleeping until FileRead sets Load. FileRead
                            ' sets Load to True only at its very end, so an image that cannot be
                            ' decoded or resized leaves Load False. The wait then ends when that
                            ' load has ended, or when th is being aborted, which SetIndex and the
                            ' ContainerDim setter do.
                            If th.ThreadState = ThreadState.Aborted OrElse th.ThreadState = ThreadState.AbortRequested = True Then
                                Exit Sub
                            End If
                        Loop
                    Catch ex As Exception
                    End Try
                    Try
                        Do Until Images(NextImagePos).Load OrElse Images(NextImagePos).State = ThreadState.Stopped
                            If th.ThreadState = ThreadState.Aborted OrElse th.ThreadState = ThreadState.AbortRequested = True Then
                                Exit Sub
                            End If
                        Loop
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

            End If
            '------------------------------------------------------------------------------------------------------------
            CountNumber = CountNumber + 1
        Next
    End Sub

    ''' <summary>
    ''' Reads the two switches from config: the drag direction from the project's file and animation
    ''' from SystemSetting.cfg. Only the exact text "true" turns a switch on; any other text turns
    ''' it off.
    ''' </summary>
    Public Sub InitForm()
        '-----------------------------------------------------------------------------------------------------------------
        'ドラッグをした場合の動きが異なる処理
        If csCore.CatalogModules.ReadConfig(ProjectPath, "IMV Drag Zoom Action Option 1") = "true" Then
            isDrawZoomActOption1 = True
        Else
            isDrawZoomActOption1 = False
        End If
        '-----------------------------------------------------------------------------------------------------------------
        If csCore.CatalogModules.ReadConfig("SystemSetting.cfg", "UseAnimate") = "true" Then
            isAnimate = True
        Else
            isAnimate = False
        End If
        '-----------------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' isPnlMouseDown is True from MouseDown to MouseUp and makes MouseMove drag-scroll.
    ''' PnlMousePos is the last pointer position, moved on every drag step, so each step scrolls by
    ''' the distance since the one before. isDrawBar is True while the zoom bar is shown; MouseMove
    ''' sets it near the right edge and timDrawBarTimer clears it.
    ''' </summary>
    Private isPnlMouseDown As Boolean
    Private PnlMouseFirstPos As Point
    Private PnlMousePos As Point
    Private isDrawZoomActOption1 As Boolean
    'DrawZoomActOption1:
    'IMVPナビゲーション面にて、マウスドラッグにより、ズーム時に移動を行った場合の
    'ツリービュー及びクラスサムネイル一覧のスクロールバーの動き方の設定
    '真:反転
    '偽:通常
    Private isDrawBar As Boolean
    ''' <summary>
    ''' In Page mode with Single style, draws the page at 1:1 with the scroll bars; toggled by the
    ''' zoom bar's original-size box and set by the context menu's size items.
    ''' </summary>
    Private isOriginalSizePaint As Boolean

    ''' <summary>
    ''' Hit areas of the zoom bar's four boxes, set by Paint whenever it draws the bar; MouseDown
    ''' and MouseMove test points against them, counting the right and bottom edges as inside.
    ''' </summary>
    Private DrawRectZoomRatio As Rectangle
    Private DrawRectOrgSize As Rectangle
    Private DrawRectPlus As Rectangle
    Private DrawRectMinus As Rectangle

    ''' <summary>
    ''' Starts a drag, then acts on the click. In Scroll mode a left click zooms in and keeps the
    ''' clicked picture in view, and a right click zooms out and scales the scroll position. In Page
    ''' mode the zoom bar's boxes toggle 1:1 drawing or step the zoom. A right click in either mode
    ''' then opens the picture menu.
    ''' </summary>
    Private Sub pnlVIEW_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEW.MouseDown
        isPnlMouseDown = True
        PnlMouseFirstPos = e.Location
        PnlMousePos = e.Location
        Me.Cursor = Cursors.NoMove2D
        If ViewMode = csCore.pvViewMode.Scroll Then
            Dim PrevZoomRatio As Single
            PrevZoomRatio = ZoomRatio
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    Me.Cursor = Cursors.WaitCursor
                    Select Case ZoomRatio
                        Case 0.1
                            ZoomRatio = 0.25
                        Case 0.25
                            ZoomRatio = 0.5
                        Case 0.5
                            ZoomRatio = 1.0
                    End Select
                    Dim NewPosition, KeyValue As Integer
                    Dim tRec As Rectangle
                    '------------------------------------------------------------------------------------------------------------------------
                    KeyValue = -1
                    ' KeyValue ends as the largest picture number whose rectangle starts at or
                    ' above the click, that is the picture under or just above the pointer, or -1
                    ' if there is none.
                    For Each KeyObject As Object In hasBmpRect.Keys
                        tRec = CType(KeyObject, Rectangle)
                        If tRec.Top <= e.Y AndAlso KeyValue <= hasBmpRect.Item(tRec) Then
                            KeyValue = CInt(hasBmpRect.Item(tRec))
                        End If
                    Next
                    '------------------------------------------------------------------------------------------------------------------------
                    NewPosition = 0
                    ' The new scroll position at the new zoom: the heights of pictures 0 to
                    ' KeyValue scaled, plus 5 pixels each, plus the click's y scaled by the zoom
                    ' change. Zooming 0.5 to 1.0 with pictures 400 and 600 high, KeyValue 1 and a
                    ' click at y 100 gives 405 + 605 + 100 * 2 = 1210, which SetMainScrollBar caps
                    ' at the bar's Maximum.
                    For b As Integer = 0 To KeyValue
                        NewPosition = CInt(NewPosition + (c_OriginalBmp.Item(b).ThumbBmp.Height * ZoomRatio) + 5)
                    Next
                    NewPosition = CInt(NewPosition + (e.Location.Y * (ZoomRatio / PrevZoomRatio)))
                    Dim vsbFLP_Value As Integer
                    vsbFLP_Value = Me.vsbFLP.Value - e.Location.Y + tRec.Y
                    ' An unchanged zoom, at the top of the ladder, only rebuilds the bar at its
                    ' present value.
                    If Not ZoomRatio = PrevZoomRatio Then
                        SetMainScrollBar(NewPosition)
                    Else
                        SetMainScrollBar(Me.vsbFLP.Value)
                    End If
                    ImageDisp()
                    Me.Cursor = Cursors.Default
                Case Windows.Forms.MouseButtons.Right
                    Me.Cursor = Cursors.WaitCursor
                    Me.ContextMenuStrip = New ContextMenuStrip
                    Select Case ZoomRatio
                        Case 1.0
                            ZoomRatio = 0.5
                        Case 0.5
                            ZoomRatio = 0.25
                        Case 0.25
                            ZoomRatio = 0.1
                    End Select
                    ' Scaling the value by the zoom change keeps the same place in the strip: 1000
                    ' at zoom 1.0 becomes 500 at 0.5.
                    If Not ZoomRatio = PrevZoomRatio Then
                        SetMainScrollBar(CInt(Me.vsbFLP.Value * (ZoomRatio / PrevZoomRatio)))
                    Else
                        SetMainScrollBar(Me.vsbFLP.Value)
                    End If
                    ImageDisp()
                    Me.Cursor = Cursors.Default
            End Select
        Else
            Dim p2 As Point, px, py As Integer
            p2 = e.Location
            'ポインターの新規位置を書き込む
            px = p2.X
            py = p2.Y
            Dim PrevZoomRatio As Single
            PrevZoomRatio = ZoomRatio
            '-------------------------------------------------------------------------------------------------
            If DrawRectOrgSize.X <= px AndAlso DrawRectOrgSize.X + DrawRectOrgSize.Width >= px AndAlso _
            DrawRectOrgSize.Y <= py AndAlso DrawRectOrgSize.Y + DrawRectOrgSize.Height >= py Then
                ' Any mouse button on the original-size box flips between 1:1 and fitted drawing;
                ' only Single style draws 1:1, so in Double the flag has no effect on the pages
                ' drawn.
                Me.Cursor = Cursors.WaitCursor
                isOriginalSizePaint = Not isOriginalSizePaint
                ImageDisp()
                Me.Cursor = Cursors.Default
            End If
            '-------------------------------------------------------------------------------------------------
            If DrawRectPlus.X <= px AndAlso DrawRectPlus.X + DrawRectPlus.Width >= px AndAlso _
            DrawRectPlus.Y <= py AndAlso DrawRectPlus.Y + DrawRectPlus.Height >= py AndAlso _
             e.Button = MouseButtons.Left Then
                ' Plus and minus act on the left button only. Past the ends of the ladder, 2.0 up
                ' and the bottom rung down, the zoom stays as it is but ImageDisp still runs.
                Me.Cursor = Cursors.WaitCursor
                Select Case ZoomRatio
                    Case 0.1
                        ZoomRatio = 0.25
                    Case 0.25
                        ZoomRatio = 0.5
                    Case 0.5
                        ZoomRatio = 1.0
                    Case 1.0
                        ZoomRatio = 1.5
                    Case 1.5
                        ZoomRatio = 2.0
                End Select
                ImageDisp()
                Me.Cursor = Cursors.Default
            End If
            '-------------------------------------------------------------------------------------------------
            If DrawRectMinus.X <= px AndAlso DrawRectMinus.X + DrawRectMinus.Width >= px AndAlso _
            DrawRectMinus.Y <= py AndAlso DrawRectMinus.Y + DrawRectMinus.Height >= py AndAlso _
             e.Button = MouseButtons.Left Then
                Me.Cursor = Cursors.WaitCursor
                pnlVIEW.ContextMenuStrip = New ContextMenuStrip
                Select Case ZoomRatio
                    Case 2.0
                        ZoomRatio = 1.5
                    Case 1.5
                        ZoomRatio = 1.0
                    Case 1.0
                        ZoomRatio = 0.5
                    Case 0.5
                        ZoomRatio = 0.25
                    Case 0.25
                        ZoomRatio = 0.1
                End Select
                ImageDisp()
                Me.Cursor = Cursors.Default
            End If
        End If
        ' QueueList must be set here, since its Count is read. The picture-queue item is enabled
        ' only when the click hit a picture, and the size and drag items are checked to match the
        ' current state.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim ClickPictureIndex As Integer
            ClickPictureIndex = csCore.ImageModules.GetClickablePictureIndex(hasBmpRect, e)
            If ClickPictureIndex = -1 Then
                Me.tsmPICTURE_QUEUE.Enabled = False
            Else
                Me.tsmPICTURE_QUEUE.Enabled = True
            End If
            If isOriginalSizePaint = True Then
                tsmPICTURE_PICSIZE_ORIGINAL.Checked = True
                tsmPICTURE_PICSIZE_WINDOW.Checked = False
            Else
                tsmPICTURE_PICSIZE_ORIGINAL.Checked = False
                tsmPICTURE_PICSIZE_WINDOW.Checked = True
            End If
            If isDrawZoomActOption1 = True Then
                Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Checked = True
            Else
                Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Checked = False
            End If
            ' The clicked picture index (-1 when no picture was hit) is kept on the menu item. The
            ' queue handlers read it back from this Tag later, as an offset from Index: Scroll
            ' mode's rectangles hold the picture's place in the whole list, so Index is taken off.
            If ViewMode = csCore.pvViewMode.Scroll AndAlso ClickPictureIndex <> -1 Then ClickPictureIndex -= Index
            Me.tsmPICTURE_QUEUE.Tag = ClickPictureIndex
            Dim AlbumCount As Integer
            AlbumCount = 0
            ' The queue submenu is rebuilt on every right click: one item per queue, whose Tag
            ' holds the queue ID that tsmPICTURE_QUEUE_ADD_Item_Click passes on, and the submenu
            ' is disabled when there are no queues.
            Me.tsmPICTURE_QUEUE_ADD.DropDownItems.Clear()
            If QueueList.Count <> 0 Then
                For Each QueueInfo As csCore.QueueInfo In QueueList
                    Dim QueueAddItem As New ToolStripMenuItem(QueueInfo.QueueName)
                    QueueAddItem.Tag = QueueInfo.QueueID
                    AddHandler QueueAddItem.Click, AddressOf tsmPICTURE_QUEUE_ADD_Item_Click
                    tsmPICTURE_QUEUE_ADD.DropDownItems.Add(QueueAddItem)
                    AlbumCount = AlbumCount + 1
                Next
            End If
            If AlbumCount = 0 Then
                Me.tsmPICTURE_QUEUE_ADD.Enabled = False
            Else
                Me.tsmPICTURE_QUEUE_ADD.Enabled = True
            End If
            ' The control's own context menu is replaced by ctmPICTURE, which is then shown at the
            ' click point on pnlVIEW.
            Me.ContextMenuStrip = Me.ctmPICTURE
            Me.ctmPICTURE.Show(Me.pnlVIEW, e.Location())
        End If
        ' pnlVIEW gets focus back after every press, whichever branch ran.
        Me.ActiveControl = Me.pnlVIEW
    End Sub

    ''' <summary>
    ''' A drag scrolls each bar by the pointer's movement since the last event, clamped to
    ''' 0..Maximum and only on a bar whose Maximum is not 0. With isDrawZoomActOption1 False the
    ''' view follows the pointer; with it True it moves the other way.
    ''' </summary>
    Private Sub pnlVIEW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEW.MouseMove
        pnlVIEW.Select()
        If isPnlMouseDown = True Then
            Me.Cursor = Cursors.NoMove2D
            If isDrawZoomActOption1 = False Then
                If Me.vsbFLP.Maximum <> 0 Then
                    If e.Location.Y <> PnlMousePos.Y Then
                        If e.Location.Y < PnlMousePos.Y Then
                            If Me.vsbFLP.Value <> Me.vsbFLP.Maximum Then
                                ' Pointer moving from y 200 to 180 with the bar at 50: normal mode
                                ' sets 70, option 1 sets 30.
                                Me.vsbFLP.Value = Math.Min(Me.vsbFLP.Maximum, Me.vsbFLP.Value + (PnlMousePos.Y - e.Location.Y))
                            End If
                        Else
                            If Me.vsbFLP.Value <> 0 Then
                                Me.vsbFLP.Value = Math.Max(0, Me.vsbFLP.Value - (e.Location.Y - PnlMousePos.Y))
                            End If
                        End If
                    End If
                End If
                If Me.hsbFLP.Maximum <> 0 Then
                    If e.Location.X <> PnlMousePos.X Then
                        If e.Location.X < PnlMousePos.X Then
                            If Me.hsbFLP.Value <> Me.hsbFLP.Maximum Then
                                Me.hsbFLP.Value = Math.Min(Me.hsbFLP.Maximum, Me.hsbFLP.Value + (PnlMousePos.X - e.Location.X))
                            End If
                        Else
                            If Me.hsbFLP.Value <> 0 Then
                                Me.hsbFLP.Value = Math.Max(0, Me.hsbFLP.Value - (e.Location.X - PnlMousePos.X))
                            End If
                        End If
                    End If
                End If
            Else
                If Me.vsbFLP.Maximum <> 0 Then
                    If e.Location.Y <> PnlMousePos.Y Then
                        If e.Location.Y < PnlMousePos.Y Then
                            If Me.vsbFLP.Value <> 0 Then
                                Me.vsbFLP.Value = Math.Max(0, Me.vsbFLP.Value + (e.Location.Y - PnlMousePos.Y))
                            End If
                        Else
                            If Me.vsbFLP.Value <> Me.vsbFLP.Maximum Then
                                Me.vsbFLP.Value = Math.Min(Me.vsbFLP.Maximum, Me.vsbFLP.Value - (PnlMousePos.Y - e.Location.Y))
                            End If
                        End If
                    End If
                End If
                If Me.hsbFLP.Maximum <> 0 Then
                    If e.Location.X <> PnlMousePos.X Then
                        If e.Location.X < PnlMousePos.X Then
                            If Me.hsbFLP.Value <> 0 Then
                                Me.hsbFLP.Value = Math.Max(0, Me.hsbFLP.Value + (e.Location.X - PnlMousePos.X))
                            End If
                        Else
                            If Me.hsbFLP.Value <> Me.hsbFLP.Maximum Then
                                Me.hsbFLP.Value = Math.Min(Me.hsbFLP.Maximum, Me.hsbFLP.Value - (PnlMousePos.X - e.Location.X))
                            End If
                        End If
                    End If
                End If
            End If
            PnlMousePos = e.Location
            Me.pnlVIEW.Refresh()
        Else
            ' Without a drag the pointer turns into a hand over any zoom-bar box and back to the
            ' arrow elsewhere.
            Dim p2 As Point, px, py As Integer
            p2 = e.Location
            'ポインターの新規位置を書き込む
            px = p2.X
            py = p2.Y
            '-------------------------------------------------------------------------------------------------
            If DrawRectOrgSize.X <= px AndAlso DrawRectOrgSize.X + DrawRectOrgSize.Width >= px AndAlso _
            DrawRectOrgSize.Y <= py AndAlso DrawRectOrgSize.Y + DrawRectOrgSize.Height >= py Then
                Me.Cursor = Cursors.Hand
            ElseIf DrawRectPlus.X <= px AndAlso DrawRectPlus.X + DrawRectPlus.Width >= px AndAlso _
            DrawRectPlus.Y <= py AndAlso DrawRectPlus.Y + DrawRectPlus.Height >= py Then
                Me.Cursor = Cursors.Hand
            ElseIf DrawRectMinus.X <= px AndAlso DrawRectMinus.X + DrawRectMinus.Width >= px AndAlso _
            DrawRectMinus.Y <= py AndAlso DrawRectMinus.Y + DrawRectMinus.Height >= py Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.Default
            End If
            '-------------------------------------------------------------------------------------------------
            If p2.X >= Me.pnlVIEW.Width - 100 Then
                ' The bar appears while the pointer is in the rightmost 100 pixels. Turning the
                ' timer off and on restarts its interval, so the bar hides one interval after the
                ' pointer stops moving there.
                isDrawBar = True
                Me.timDrawBarTimer.Enabled = False
                Me.timDrawBarTimer.Enabled = True
            Else
                isDrawBar = False
                Me.timDrawBarTimer.Enabled = False
            End If
            ' pnlVIEW is repainted on every move, so the bar appears and disappears at once.
            Me.pnlVIEW.Refresh()
        End If
    End Sub

    Private Sub pnlVIEW_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlVIEW.MouseUp
        isPnlMouseDown = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Stops the first page's GIF animation. A new delegate to the same method can remove the
    ''' handler given to ImageAnimator.Animate, since delegates compare equal by target and method.
    ''' Suspend is held True meanwhile.
    ''' </summary>
    Public Sub StopAnime()
        Suspend = True
        Dim Timer As System.EventHandler = New System.EventHandler(AddressOf AnimateImage_FrameChanged)
        ImageAnimator.StopAnimate(CurrentBm1, Timer)
        Suspend = False
    End Sub

    ''' <summary>
    ''' Shows the page or pages at Index: releases the shown copies, settles Index and the gap for
    ''' the style, updates the move buttons, calls SetIndex, waits for each page's load, clones the
    ''' results under the entry's lock, sets the scroll bars and repaints. ResetImage goes to
    ''' SetIndex to force new decodes and restart preloading. It does nothing while ContainerDim is
    ''' Nothing.
    ''' </summary>
    Public Sub ImageDisp(Optional ByVal ResetImage As Boolean = False)
        If IsNothing(ContainerDim) Then Exit Sub
        Call csCore.ImageModules.ImageClose(CurrentBm1)
        Call csCore.ImageModules.ImageClose(CurrentCi1)
        Call csCore.ImageModules.ImageClose(CurrentBm2)
        Call csCore.ImageModules.ImageClose(CurrentCi2)
        If ViewStyle = csCore.pvViewStyle.Double Then
            ' In Double style with an even count, Index on the last picture is stepped back so the
            ' last pair is whole: with 6 pictures, Index 5 becomes 4 and pictures 4 and 5 are
            ' shown. With an odd count the last picture is shown alone.
            If ContainerDim.Count Mod 2 = 0 Then
                If UBound(ContainerDim) = Index Then
                    c_Index = c_Index - 1
                End If
            End If
        End If
        Dim Timer As System.EventHandler
        If ViewStyle = csCore.pvViewStyle.Single Then
            ViewMargin = 0
        Else
            ViewMargin = 10
        End If
        Call EnableChangeLocationButtons()
        ' SetIndex must run before the waits: it sets the frames and starts the loads they wait
        ' for.
        SetIndex(Index, ResetImage)
        Dim ImageLoaded As Boolean
        ImageLoaded = False
        Do Until ImageLoaded = True
            ' ImageDisp blocks the UI thread until the picture at Index is decoded. If no load is
            ' in progress (Stopped or Unstarted), it starts one. A load that has ended without
            ' setting Load could not decode the file, so the view is left empty.
            Do While Images(Index).Load = False OrElse IsNothing(Images(Index).SourceBmp)
                If Images(Index).th.ThreadState = ThreadState.Stopped AndAlso Images(Index).Load = False Then Me.pnlVIEW.Refresh() : Exit Sub
                If Images(Index).th.ThreadState = ThreadState.Stopped OrElse _
                   Images(Index).th.ThreadState = ThreadState.Unstarted Then
                    Images(Index).FileLoad()
                End If
            Loop
            ' The clone gives the UI its own bitmap, which stays usable when the preload thread or
            ' a later SetIndex releases the entry's. Any exception in the clone leaves ImageLoaded
            ' False, and the outer loop goes round again, waiting and cloning anew.
            Try
                SyncLock Images(Index)
                CurrentBm1 = CType(Images(Index).SourceBmp.Clone, Bitmap)
                End SyncLock
                Call csCore.ImageModules.ImageClose(CurrentCi1)
                ' With animation on, a path ending in .gif in any letter case is reopened with New
                ' Bitmap so all its frames are at hand; such a Bitmap keeps its file open while it
                ' lives. ImageAnimator then calls AnimateImage_FrameChanged at each frame change.
                ' Only the first page is animated.
                If isAnimate = True AndAlso Strings.Right(LCase(Images(Index).FilePath), 4) = ".gif" Then
                    Call csCore.ImageModules.ImageClose(CurrentBm1)
                    CurrentBm1 = New Bitmap(Images(Index).FilePath)
                    AnimateImage1 = True
                    Timer = New System.EventHandler(AddressOf AnimateImage_FrameChanged)
                    ImageAnimator.Animate(CurrentBm1, Timer)
                End If
                ImageLoaded = True
            Catch ex As Exception
                ImageLoaded = False
            End Try
        Loop
        If ViewStyle = csCore.pvViewStyle.Double Then
            If Index + 1 <= UBound(ContainerDim) Then
                ImageLoaded = False
                Do Until ImageLoaded = True
                    Do While Images(Index + 1).Load = False OrElse IsNothing(Images(Index + 1).SourceBmp)
                        If Images(Index + 1).th.ThreadState = ThreadState.Stopped AndAlso Images(Index + 1).Load = False Then Exit Do
                        If Images(Index + 1).th.ThreadState = ThreadState.Stopped OrElse _
                           Images(Index + 1).th.ThreadState = ThreadState.Unstarted Then
                            Images(Index + 1).FileLoad()
                        End If
                    Loop
                    ' A second page that cannot be decoded is left out, as with an odd count.
                    If Images(Index + 1).Load = False Then Exit Do
                    Try
                        SyncLock Images(Index + 1)
                        ' The second page also takes a clone of the fitted copy, which Paint keeps
                        ' as long as it still matches the frame.
                        CurrentBm2 = CType(Images(Index + 1).SourceBmp.Clone, Bitmap)
                        CurrentCi2 = CType(Images(Index + 1).ResizeBmp.Clone, Bitmap)
                        End SyncLock
                        ImageLoaded = True
                    Catch ex As Exception
                        ImageLoaded = False
                    End Try
                Loop
            End If
        End If

        ' In Scroll mode the style, course and move buttons are disabled, since pages are not
        ' stepped there.
        If ViewMode = csCore.pvViewMode.Page Then
            pvtMAIN.tsbVIEWSTYLE.Enabled = True
            pvtMAIN.tsbPAINTCOURCE.Enabled = True
            If ViewStyle = csCore.pvViewStyle.Single AndAlso isOriginalSizePaint = True Then
                ' Each page starts at its top-left corner. Each bar's Maximum is the page's
                ' overflow: a 1200-wide page in an 800-wide panel gives hsbFLP 0..400, and Paint
                ' draws the page at x = -Value.
                Me.vsbFLP.Value = 0
                Me.hsbFLP.Value = 0
                If pnlVIEW.Width < CurrentBm1.Width Then
                    Me.hsbFLP.Maximum = CurrentBm1.Width - pnlVIEW.Width
                    Me.hsbFLP.Visible = True
                Else
                    Me.hsbFLP.Maximum = 0
                    Me.hsbFLP.Visible = False
                End If
                If pnlVIEW.Height < CurrentBm1.Height Then
                    Me.vsbFLP.Maximum = CurrentBm1.Height - pnlVIEW.Height
                    Me.vsbFLP.Visible = True
                Else
                    Me.vsbFLP.Maximum = 0
                    Me.vsbFLP.Visible = False
                End If
            Else
                Me.vsbFLP.Visible = False
                Me.hsbFLP.Visible = False
            End If
        Else
            pvtMAIN.tsbVIEWSTYLE.Enabled = False
            pvtMAIN.tsbPAINTCOURCE.Enabled = False
            pvtMAIN.tsbMOVE_LEFT.Enabled = False
            pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = False
            pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = False
            pvtMAIN.tsbMOVE_RIGHT.Enabled = False
            pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = False
            pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = False
        End If
        ' Repaint first; focus then goes to CsTableLayoutPanel1, whose MouseWheel handler pages or
        ' scrolls.
        Me.pnlVIEW.Refresh()
        '------------------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------------------
        Me.CsTableLayoutPanel1.Select()
    End Sub

    ''' <summary>
    ''' Runs on each frame change of CurrentBm1 and does nothing once that page has been released.
    ''' </summary>
    Private Sub AnimateImage_FrameChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(CurrentBm1) Then
            ImageAnimator.UpdateFrames(CurrentBm1)
            Call csCore.ImageModules.ImageClose(CurrentCi1)
            pnlVIEW.Invalidate()
        End If
    End Sub

    Private Sub AnimateImage_Stop(ByVal o As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Draws the shown picture(s) on pnlVIEW. In Scroll mode the whole strip of OriginalBmp is
    ''' drawn through the board painter, laid out as SetMainScrollBar lays it out. In Page mode
    ''' CurrentBm1 (and CurrentBm2 in Double style) is fitted to its frame, kept in CurrentCi1 and
    ''' CurrentCi2 until ImageDisp, FormSize or a new GIF frame drops them, scaled by ZoomRatio,
    ''' and placed by ViewCource and ViewPosition. hasBmpRect maps each drawn rectangle to its
    ''' picture, relative to Index in Page mode.
    ''' </summary>
    Private Sub pnlVIEW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        '-----Background------------------------------------------------------------------------------------------
        Dim BackBrush As New SolidBrush(IMVBackColor)
        ' Only e.ClipRectangle is filled, so just the invalidated part gets the back colour before
        ' drawing.
        e.Graphics.FillRectangle(BackBrush, e.ClipRectangle)
        BackBrush.Dispose()
        If ViewMode = csCore.pvViewMode.Scroll Then
            If IsNothing(OriginalBmp) Then Exit Sub
            ' A new painter is set up on each paint with the same layout values SetMainScrollBar
            ' and SetMainScrollBarValue use, so the strip drawn matches the scroll range; a change
            ' to any of these values must be made in all three places.
            Dim ScrollVC As New csCore.clsViewBoardControl
            ScrollVC.CurrentBmp = OriginalBmp
            ScrollVC.pnlViewBoard = Me.pnlVIEW
            ScrollVC.vsbFLP = vsbFLP
            ScrollVC.ViewScrollDirection = csCore.pvViewScrollDirection.Vertical
            ScrollVC.ViewBoardPaintCourseOption = csCore.pvViewCource.TopToBottom
            ScrollVC.ZoomRatio = ZoomRatio
            ScrollVC.ViewBoardPaddingLeft = 20
            ScrollVC.ViewBoardPaddingTop = 5
            ScrollVC.ViewBoardPaddingRight = 20
            ScrollVC.ViewBoardPaddingBottom = 5
            ' The cell size scales with the zoom: pnlVIEW 800 wide at 0.5 gives 400.
            ScrollVC.PCLSize = CInt(Me.pnlVIEW.Width * ZoomRatio)
            ScrollVC.PCLSizeWidth = Me.pnlVIEW.Width
            ScrollVC.PCLSizeHeight = Me.pnlVIEW.Width
            ScrollVC.PCLPadding = 5
            ScrollVC.PCLMargin = 0
            ScrollVC.PCLBackColor = IMVBackColor
            ScrollVC.PCLBackColorOpacityOption = IMVBackColorOpacityOption
            ScrollVC.PCLBackColorOpacityValue = IMVBackColorOpacityValue
            ScrollVC.ThumbnailTextBackColor = ThumbnailTextBackColor
            ScrollVC.ThumbnailTextForeColor = ThumbnailTextForeColor
            ScrollVC.PictureInterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            ScrollVC.hasBmpRect = Me.hasBmpRect
            ScrollVC.e = e
            ScrollVC.Paint(-1)
            Me.hasBmpRect = ScrollVC.hasBmpRect
            Exit Sub
        End If
        ' With no picture only the background is drawn.
        If IsNothing(CurrentBm1) Then Exit Sub
        ' Rects is built fresh on each paint and replaces hasBmpRect only after all pages are
        ' drawn.
        Dim Rects As New Hashtable
        If ViewStyle = csCore.pvViewStyle.Single AndAlso isOriginalSizePaint = True Then
            ' Original size: the picture is drawn 1:1 and moved by the scroll bars that ImageDisp
            ' sized to its overflow. A picture smaller than the panel is centred.
            Dim OrgRect As New Rectangle(-Me.hsbFLP.Value, -Me.vsbFLP.Value, CurrentBm1.Width, CurrentBm1.Height)
            If CurrentBm1.Width < pnlVIEW.Width Then OrgRect.X = CInt((pnlVIEW.Width - CurrentBm1.Width) / 2)
            If CurrentBm1.Height < pnlVIEW.Height Then OrgRect.Y = CInt((pnlVIEW.Height - CurrentBm1.Height) / 2)
            e.Graphics.DrawImage(CurrentBm1, OrgRect)
            Rects.Add(OrgRect, 0)
        Else
            ' Each page has a frame: the whole panel in Single style, or half of it less the gap
            ' (ViewMargin) in Double style.
            Dim FrameWidth As Integer = pnlVIEW.Width
            If ViewStyle = csCore.pvViewStyle.Double Then FrameWidth = CInt((pnlVIEW.Width - ViewMargin) / 2)
            Dim FrameHeight As Integer = pnlVIEW.Height
            ' A fit touches its frame on one side; one made before the panel was laid out anew is
            ' made again for the new frame.
            If Not IsNothing(CurrentCi1) AndAlso CurrentCi1.Width <> FrameWidth AndAlso CurrentCi1.Height <> FrameHeight Then Call csCore.ImageModules.ImageClose(CurrentCi1)
            If Not IsNothing(CurrentCi2) AndAlso CurrentCi2.Width <> FrameWidth AndAlso CurrentCi2.Height <> FrameHeight Then Call csCore.ImageModules.ImageClose(CurrentCi2)
            ' With a 400 x 600 frame, a 400 x 250 fitted copy matches in width and is kept; after
            ' a resize to 500 x 600 neither side matches, so it is fitted again.
            If IsNothing(CurrentCi1) Then CurrentCi1 = CreateFitBitmap(CurrentBm1, FrameWidth, FrameHeight)
            If IsNothing(CurrentCi2) AndAlso Not IsNothing(CurrentBm2) Then CurrentCi2 = CreateFitBitmap(CurrentBm2, FrameWidth, FrameHeight)
            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            Dim PageBmp As Bitmap
            Dim PageWidth, PageHeight, PageX As Integer
            For p As Integer = 0 To 1
                If p = 0 Then PageBmp = CurrentCi1 Else PageBmp = CurrentCi2
                If IsNothing(PageBmp) Then Exit For
                ' The zoom scales the fitted copy, not the source: a 400 x 250 copy at 1.5 is
                ' drawn 600 x 375, centred vertically in the frame.
                PageWidth = CInt(PageBmp.Width * ZoomRatio)
                PageHeight = CInt(PageBmp.Height * ZoomRatio)
                If ViewStyle = csCore.pvViewStyle.Single Then
                    PageX = CInt((pnlVIEW.Width - PageWidth) / 2)
                Else
                    ' LeftToRight puts the first page on the left, RightToLeft on the right. As a
                    ' spread (Center2) both pages meet at the gap; otherwise each is centred in
                    ' its own half.
                    If (p = 0) = (ViewCource = csCore.pvViewCource.LeftToRight) Then
                        ' FrameWidth 400, gap 10, page 300 wide: as a spread the first page
                        ' (LeftToRight) goes at x 100, ending at the gap, and the second at 410;
                        ' not as a spread they sit at 50 and 460.
                        If ViewPosition = csCore.pvViewPosition.Center2 Then
                            PageX = FrameWidth - PageWidth
                        Else
                            PageX = CInt((FrameWidth - PageWidth) / 2)
                        End If
                    Else
                        If ViewPosition = csCore.pvViewPosition.Center2 Then
                            PageX = FrameWidth + ViewMargin
                        Else
                            PageX = FrameWidth + ViewMargin + CInt((FrameWidth - PageWidth) / 2)
                        End If
                    End If
                End If
                Dim PageRect As New Rectangle(PageX, CInt((FrameHeight - PageHeight) / 2), PageWidth, PageHeight)
                e.Graphics.DrawImage(PageBmp, PageRect)
                ' Keys are the drawn rectangles and values the page's place (0 or 1) after Index,
                ' which the queue menu adds back to Index.
                Rects.Add(PageRect, p)
            Next
        End If
        Me.hasBmpRect = Rects
        '-----Zoom bar, shown while the pointer is near the right edge (pnlVIEW_MouseMove)---------------------------
        If isDrawBar = True Then
            ' The bar sits 90 pixels from the right edge around mid-height: with pnlVIEW 600 high
            ' BarY is 220, the four 80 x 30 boxes start at 220, 260, 300 and 340, and the dark
            ' backing covers 215 to 375.
            Dim BarBrush As New SolidBrush(Color.FromArgb(160, Color.Black))
            Dim BarFont As New Font(pnlVIEW.Font.Name, 10)
            Dim BarSF As New StringFormat
            BarSF.Alignment = StringAlignment.Center
            BarSF.LineAlignment = StringAlignment.Center
            Dim BarX As Integer = pnlVIEW.Width - 90
            Dim BarY As Integer = CInt(pnlVIEW.Height / 2) - 80
            DrawRectZoomRatio = New Rectangle(BarX, BarY, 80, 30)
            DrawRectOrgSize = New Rectangle(BarX, BarY + 40, 80, 30)
            DrawRectPlus = New Rectangle(BarX, BarY + 80, 80, 30)
            DrawRectMinus = New Rectangle(BarX, BarY + 120, 80, 30)
            e.Graphics.FillRectangle(BarBrush, New Rectangle(BarX - 5, BarY - 5, 90, 160))
            ' CInt rounds the percentage, so 0.25 shows 25%; the second box's label swaps with
            ' isOriginalSizePaint.
            e.Graphics.DrawString(CInt(ZoomRatio * 100) & "%", BarFont, Brushes.White, DrawRectZoomRatio, BarSF)
            If isOriginalSizePaint = True Then
                e.Graphics.DrawString("ウィンドウ", BarFont, Brushes.White, DrawRectOrgSize, BarSF)
            Else
                e.Graphics.DrawString("原寸", BarFont, Brushes.White, DrawRectOrgSize, BarSF)
            End If
            e.Graphics.DrawString("＋", BarFont, Brushes.White, DrawRectPlus, BarSF)
            e.Graphics.DrawString("－", BarFont, Brushes.White, DrawRectMinus, BarSF)
            e.Graphics.DrawRectangle(Pens.White, DrawRectOrgSize)
            e.Graphics.DrawRectangle(Pens.White, DrawRectPlus)
            e.Graphics.DrawRectangle(Pens.White, DrawRectMinus)
            BarSF.Dispose()
            BarFont.Dispose()
            BarBrush.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' A copy of Source fitted to the frame with its aspect ratio kept, by the rule of
    ''' ImageInfo.FileRead.
    ''' </summary>
    Private Function CreateFitBitmap(ByVal Source As Bitmap, ByVal FrameWidth As Integer, ByVal FrameHeight As Integer) As Bitmap
        Dim ResWidth As Integer = FrameWidth
        ' Frame 400 x 600 with a 1000 x 500 source: height Fix(500 * 0.4) = 200, so the copy is
        ' 400 x 200 and fits.
        Dim ResHeight As Integer = CInt(Fix(Source.Height * (FrameWidth / Source.Width)))
        If ResHeight > FrameHeight Then
            ResWidth = CInt(Fix(ResWidth * (FrameHeight / ResHeight)))
            ResHeight = FrameHeight
        End If
        ' Math.Max keeps both sides at least 1, because Bitmap throws on a 0 size; the picture
        ' itself is still drawn at the computed size.
        Dim FitBmp As New Bitmap(Math.Max(ResWidth, 1), Math.Max(ResHeight, 1))
        Dim g As Graphics = Graphics.FromImage(FitBmp)
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(Source, 0, 0, ResWidth, ResHeight)
        g.Dispose()
        Return FitBmp
    End Function

    ''' <summary>
    ''' Enables the move buttons from Index, style and course. In LeftToRight the left buttons go
    ''' back and the right ones forward; in RightToLeft the sides swap. pvtMAIN and ContainerDim
    ''' must be set.
    ''' </summary>
    Private Sub EnableChangeLocationButtons()
        Select Case ViewCource
            Case csCore.pvViewCource.LeftToRight
                '-------------------------------------------------------------------------------------------
                '[前へボタンの処理]最初に到達している場合は、前への移動をボタンを無効にする
                If Index = 0 Then
                    pvtMAIN.tsbMOVE_LEFT.Enabled = False
                    pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = False
                    pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = False
                Else
                    pvtMAIN.tsbMOVE_LEFT.Enabled = True
                    pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = True
                    pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = True
                End If
                '-------------------------------------------------------------------------------------------
                '[次へボタンの処理]最後に到達している場合は、次への移動をボタンを無効にする
                If ViewStyle = csCore.pvViewStyle.Single Then
                    If Index = UBound(ContainerDim) Then
                        pvtMAIN.tsbMOVE_RIGHT.Enabled = False
                        pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = False
                        pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = False
                    Else
                        pvtMAIN.tsbMOVE_RIGHT.Enabled = True
                        pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = True
                        pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = True
                    End If
                Else
                    ' Double style turns forward off once Index reaches UBound - 1, the last pair:
                    ' with 6 pictures from Index 4. Within that range the ONE and MAX tests also
                    ' hold for both even and odd counts, so those buttons turn off with it.
                    If Index >= UBound(ContainerDim) - 1 Then
                        pvtMAIN.tsbMOVE_RIGHT.Enabled = False
                        If (ContainerDim.Length Mod 2) = 0 Then
                            If Index >= UBound(ContainerDim) - 2 Then
                                pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = False
                                pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = False
                            Else
                                pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = True
                                pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = True
                            End If
                        Else
                            If Index >= UBound(ContainerDim) - 3 Then
                                pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = False
                                pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = False
                            Else
                                pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = True
                                pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = True
                            End If
                        End If
                    Else
                        pvtMAIN.tsbMOVE_RIGHT.Enabled = True
                        pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = True
                        pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = True
                    End If
                End If
            ' Same rules with the sides swapped: at Index 0 the right buttons, which go back in
            ' this course, are off.
            Case csCore.pvViewCource.RightToLeft
                '-------------------------------------------------------------------------------------------
                '[前へボタンの処理]最初に到達している場合は、前への移動をボタンを無効にする
                If Index = 0 Then
                    pvtMAIN.tsbMOVE_RIGHT.Enabled = False
                    pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = False
                    pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = False
                Else
                    pvtMAIN.tsbMOVE_RIGHT.Enabled = True
                    pvtMAIN.tsbMOVE_RIGHT_ONE.Enabled = True
                    pvtMAIN.tsbMOVE_RIGHT_MAX.Enabled = True
                End If
                '-------------------------------------------------------------------------------------------
                '[次へボタンの処理]最後に到達している場合は、次への移動をボタンを無効にする
                If ViewStyle = csCore.pvViewStyle.Single Then
                    If Index = UBound(ContainerDim) Then
                        pvtMAIN.tsbMOVE_LEFT.Enabled = False
                        pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = False
                        pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = False
                    Else
                        pvtMAIN.tsbMOVE_LEFT.Enabled = True
                        pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = True
                        pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = True
                    End If
                Else
                    If Index >= UBound(ContainerDim) - 1 Then
                        pvtMAIN.tsbMOVE_LEFT.Enabled = False
                        If (ContainerDim.Length Mod 2) = 0 Then
                            If Index >= UBound(ContainerDim) - 2 Then
                                pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = False
                                pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = False
                            Else
                                pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = True
                                pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = True
                            End If
                        Else
                            If Index >= UBound(ContainerDim) - 3 Then
                                pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = False
                                pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = False
                            Else
                                pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = True
                                pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = True
                            End If
                        End If
                    Else
                        pvtMAIN.tsbMOVE_LEFT.Enabled = True
                        pvtMAIN.tsbMOVE_LEFT_ONE.Enabled = True
                        pvtMAIN.tsbMOVE_LEFT_MAX.Enabled = True
                    End If
                End If
        End Select
    End Sub

    Private Sub Form_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Mono fires Enter again while ActiveControl is being set; setting it only when it
        ' differs ends that loop (setting the same control does nothing on .NET).
        If Me.ActiveControl IsNot Me.CsTableLayoutPanel1 Then Me.ActiveControl = Me.CsTableLayoutPanel1
    End Sub

    ''' <summary>
    ''' Ignored while the control is hidden or suspended. Otherwise lays pnlVIEW out again and
    ''' redisplays with ResetImage True, so the shown pages are decoded again at the new frame and
    ''' preloading restarts from Index.
    ''' </summary>
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.Visible = False Then Exit Sub
        If Suspend = True Then Exit Sub
        PanelReSize()
        ImageDisp(True)
    End Sub

    ''' <summary>
    ''' Lays the table out for the thumbnail side: column 1 holds a left bar, column 3 a right bar
    ''' and row 1 a bottom bar. The other two slots are zeroed and the chosen one gets
    ''' ThumbnailBarSize, or 0 when hidden. The panel is hidden during the move and shown again only
    ''' when ThumbnailDisp is True.
    ''' </summary>
    Public Sub ThumbnailBarDispSet()
        Me.pnlTHUMBNAIL.Visible = False
        Select Case ThumbnailPosition
            Case csCore.pvThumbnailPosition.Left
                '*ThumbnailDock = 2
                Me.CsTableLayoutPanel1.RowStyles(1).Height = 0
                Me.CsTableLayoutPanel1.ColumnStyles(3).Width = 0
                If ThumbnailDisp = True Then
                    Me.CsTableLayoutPanel1.ColumnStyles(1).Width = ThumbnailBarSize
                Else
                    Me.CsTableLayoutPanel1.ColumnStyles(1).Width = 0
                End If
                Me.CsTableLayoutPanel1.SetColumn(Me.pnlTHUMBNAIL, 1)
                Me.CsTableLayoutPanel1.SetRow(Me.pnlTHUMBNAIL, 0)
                Me.pnlTHUMBNAIL.Width = CInt(Me.CsTableLayoutPanel1.ColumnStyles(1).Width)
                Me.pnlTHUMBNAIL.Height = CInt(Me.CsTableLayoutPanel1.RowStyles(0).Height)
            Case csCore.pvThumbnailPosition.Bottom
                '*ThumbnailDock = 4
                Me.CsTableLayoutPanel1.ColumnStyles(1).Width = 0
                Me.CsTableLayoutPanel1.ColumnStyles(3).Width = 0
                If ThumbnailDisp = True Then
                    Me.CsTableLayoutPanel1.RowStyles(1).Height = ThumbnailBarSize
                Else
                    Me.CsTableLayoutPanel1.RowStyles(1).Height = 0
                End If
                Me.CsTableLayoutPanel1.SetColumn(Me.pnlTHUMBNAIL, 2)
                Me.CsTableLayoutPanel1.SetRow(Me.pnlTHUMBNAIL, 1)
                ' A bottom bar spans the view column and takes pnlVIEW's width.
                Me.pnlTHUMBNAIL.Width = Me.pnlVIEW.Width
                Me.pnlTHUMBNAIL.Height = CInt(Me.CsTableLayoutPanel1.RowStyles(1).Height)
            Case csCore.pvThumbnailPosition.Right
                '*ThumbnailDock = 3
                Me.CsTableLayoutPanel1.RowStyles(1).Height = 0
                Me.CsTableLayoutPanel1.ColumnStyles(1).Width = 0
                If ThumbnailDisp = True Then
                    Me.CsTableLayoutPanel1.ColumnStyles(3).Width = ThumbnailBarSize
                Else
                    Me.CsTableLayoutPanel1.ColumnStyles(3).Width = 0
                End If
                Me.CsTableLayoutPanel1.SetColumn(Me.pnlTHUMBNAIL, 3)
                Me.CsTableLayoutPanel1.SetRow(Me.pnlTHUMBNAIL, 0)
                Me.pnlTHUMBNAIL.Width = CInt(Me.CsTableLayoutPanel1.ColumnStyles(3).Width)
                Me.pnlTHUMBNAIL.Height = CInt(Me.CsTableLayoutPanel1.RowStyles(0).Height)
        End Select
        If ThumbnailDisp = True Then
            Me.pnlTHUMBNAIL.Visible = True
        End If
        ' A count of 0 makes SetThumbnailScrollBar use ContainerBmp's count, so ContainerBmp must
        ' be set before this runs.
        SetThumbnailScrollBar(0)
        Me.pnlTHUMBNAIL.Refresh()
    End Sub

    ''' <summary>
    ''' Column 0 holds the bookmark bar: BookmarkBarWidth (188) when shown, with the panel 2 pixels
    ''' narrower than its column, and 0 when hidden.
    ''' </summary>
    Public Sub BookmarkBarDispSet()
        If BookmarkDisp = True Then
            Me.pnlBOOKMARK.Visible = True
            Me.CsTableLayoutPanel1.ColumnStyles(0).Width = BookmarkBarWidth
            Me.pnlBOOKMARK.Width = BookmarkBarWidth - 2
        Else
            Me.pnlBOOKMARK.Visible = False
            Me.CsTableLayoutPanel1.ColumnStyles(0).Width = 0
        End If
    End Sub

    Private BookmarkBarWidth As Integer = 188
    ''' <summary>
    ''' Nothing is released here; only ViewClose is raised.
    ''' </summary>
    Public Sub tsbVIEWCLOSE_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ViewClose(Me, New EventArgs())
    End Sub

#Region " tsbVIEWMODE "
    ''' <summary>
    ''' The button body flips between Page and Scroll. The setter builds OriginalBmp first, which
    ''' SetMainScrollBar(0) needs, and the 0 puts the strip back at its top before ImageDisp
    ''' redraws.
    ''' </summary>
    Public Sub tsbVIEWMODE_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Select Case ViewMode
            Case csCore.pvViewMode.Page
                ViewMode = csCore.pvViewMode.Scroll
            Case csCore.pvViewMode.Scroll
                ViewMode = csCore.pvViewMode.Page
        End Select
        If ViewMode = csCore.pvViewMode.Scroll Then
            '-----------------------------------------------------------------------------------------------------
            SetMainScrollBar(0)
            '-----------------------------------------------------------------------------------------------------
        End If
        RaiseEvent ViewModeChanged(sender, e)
        ImageDisp()
    End Sub
    ''' <summary>
    ''' Page leaves OriginalBmp as it is; the strip stays in memory until ImageDispose or the next
    ''' switch to Scroll.
    ''' </summary>
    Public Sub tsbVIEWMODE_PAGE_Click(ByVal sender As Object, ByVal e As EventArgs)
        ViewMode = csCore.pvViewMode.Page
        RaiseEvent ViewModeChanged(sender, e)
        ImageDisp()
    End Sub
    ''' <summary>
    ''' Scroll rebuilds OriginalBmp even when the view is already in Scroll mode.
    ''' </summary>
    Public Sub tsbVIEWMODE_SCROLL_Click(ByVal sender As Object, ByVal e As EventArgs)
        ViewMode = csCore.pvViewMode.Scroll
        If ViewMode = csCore.pvViewMode.Scroll Then
            '-----------------------------------------------------------------------------------------------------
            SetMainScrollBar(0)
            '-----------------------------------------------------------------------------------------------------
        End If
        RaiseEvent ViewModeChanged(sender, e)
        ImageDisp()
    End Sub
#End Region

#Region " tsbVIEWSTYLE "
    Public Sub tsbVIEWSTYLE_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Select Case ViewStyle
            Case csCore.pvViewStyle.Single
                ViewStyle = csCore.pvViewStyle.Double
            Case csCore.pvViewStyle.Double
                ViewStyle = csCore.pvViewStyle.Single
        End Select
        ' Suspend holds Form_Resize back while listeners handle ViewStyleChanged; the toggle then
        ' redisplays with ResetImage True, so the pages are decoded again at the new style's
        ' frame.
        Suspend = True
        RaiseEvent ViewStyleChanged(sender, e)
        Suspend = False
        ImageDisp(True)
        Me.Cursor = Cursors.Default
    End Sub
    Public Sub tsbVIEWSTYLE_SINGLE_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ViewStyle = csCore.pvViewStyle.Single
        Suspend = True
        RaiseEvent ViewStyleChanged(sender, e)
        Suspend = False
        ImageDisp()
        Me.Cursor = Cursors.Default
    End Sub
    Public Sub tsbVIEWSTYLE_DOUBLE_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ViewStyle = csCore.pvViewStyle.Double
        Suspend = True
        RaiseEvent ViewStyleChanged(sender, e)
        Suspend = False
        ImageDisp()
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " tsbPAINTCOURCE "
    ''' <summary>
    ''' Only the course changes; Index stays, so the same pages are drawn with their sides swapped.
    ''' </summary>
    Public Sub tsbPAINTCOURCE_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Select Case ViewCource
            Case csCore.pvViewCource.LeftToRight
                ViewCource = csCore.pvViewCource.RightToLeft
            Case csCore.pvViewCource.RightToLeft
                ViewCource = csCore.pvViewCource.LeftToRight
        End Select
        RaiseEvent ViewCourceChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbPAINTCOURCE_LEFT_TO_RIGHT_Click(ByVal sender As Object, ByVal e As EventArgs)
        ViewCource = csCore.pvViewCource.LeftToRight
        RaiseEvent ViewCourceChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbPAINTCOURCE_RIGHT_TO_LEFT_Click(ByVal sender As Object, ByVal e As EventArgs)
        ViewCource = csCore.pvViewCource.RightToLeft
        RaiseEvent ViewCourceChanged(sender, e)
        ImageDisp()
    End Sub

#End Region

#Region " tsbTHUMBNAILDISP "
    Public Sub tsbTHUMBNAILDISP_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The property is set before ThumbnailBarDispSet, which reads it to size the layout.
        ThumbnailDisp = Not ThumbnailDisp
        ThumbnailBarDispSet()
        RaiseEvent ViewThumbnailDispChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbTHUMBNAILDISP_SHOW_Click(ByVal sender As Object, ByVal e As EventArgs)
        ThumbnailDisp = True
        ThumbnailBarDispSet()
        RaiseEvent ViewThumbnailDispChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbTHUMBNAILDISP_HIDDEN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ThumbnailDisp = False
        ThumbnailBarDispSet()
        RaiseEvent ViewThumbnailDispChanged(sender, e)
        ImageDisp()
    End Sub

#End Region

#Region " tsbTHUMBNAILPOSITION "
    Public Sub tsbTHUMBNAILPOSITION_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The button body cycles Left, Right, Bottom and back to Left.
        Select Case ThumbnailPosition
            Case csCore.pvThumbnailPosition.Left
                ThumbnailPosition = csCore.pvThumbnailPosition.Right
            Case csCore.pvThumbnailPosition.Right
                ThumbnailPosition = csCore.pvThumbnailPosition.Bottom
            Case csCore.pvThumbnailPosition.Bottom
                ThumbnailPosition = csCore.pvThumbnailPosition.Left
        End Select
        ThumbnailBarDispSet()
        RaiseEvent ViewThumbnailPositionChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbTHUMBNAILPOSITION_LEFT_Click(ByVal sender As Object, ByVal e As EventArgs)
        ThumbnailPosition = csCore.pvThumbnailPosition.Left
        ThumbnailBarDispSet()
        RaiseEvent ViewThumbnailPositionChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbTHUMBNAILPOSITION_RIGHT_Click(ByVal sender As Object, ByVal e As EventArgs)
        ThumbnailPosition = csCore.pvThumbnailPosition.Right
        ThumbnailBarDispSet()
        RaiseEvent ViewThumbnailPositionChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbTHUMBNAILPOSITION_BOTTOM_Click(ByVal sender As Object, ByVal e As EventArgs)
        ThumbnailPosition = csCore.pvThumbnailPosition.Bottom
        ThumbnailBarDispSet()
        RaiseEvent ViewThumbnailPositionChanged(sender, e)
        ImageDisp()
    End Sub

#End Region

#Region " tsbBOOKMARKDISP "
    Public Sub tsbBOOKMARKDISP_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' BookmarkBarDispSet reads BookmarkDisp, so it is set first.
        BookmarkDisp = Not BookmarkDisp
        BookmarkBarDispSet()
        RaiseEvent ViewBookmarkDispChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbBOOKMARKDISP_SHOW_Click(ByVal sender As Object, ByVal e As EventArgs)
        BookmarkDisp = True
        BookmarkBarDispSet()
        RaiseEvent ViewBookmarkDispChanged(sender, e)
        ImageDisp()
    End Sub
    Public Sub tsbBOOKMARKDISP_HIDDEN_Click(ByVal sender As Object, ByVal e As EventArgs)
        BookmarkDisp = False
        BookmarkBarDispSet()
        RaiseEvent ViewBookmarkDispChanged(sender, e)
        ImageDisp()
    End Sub

#End Region

    ''' <summary>
    ''' Moves Index by value pages: LeftToRight adds value, RightToLeft subtracts it, so RightToLeft
    ''' with Index 4 and value 2 gives 2. Animation is stopped first, before ImageDisp releases the
    ''' page it animates.
    ''' </summary>
    Private Sub MovePictureLocation(ByVal value As Integer)
        StopAnime()
        Me.Cursor = Cursors.WaitCursor
        Dim NewIndex As Integer
        If ViewCource = csCore.pvViewCource.LeftToRight Then
            NewIndex = Index + value
        Else
            NewIndex = Index + value * (-1)
        End If
        ' The clamp keeps Index inside ContainerDim; the MAX buttons pass plus or minus UBound and
        ' so always land on an end.
        If NewIndex < 0 Then NewIndex = 0
        If NewIndex > UBound(ContainerDim) Then NewIndex = UBound(ContainerDim)
        Index = NewIndex
        ImageDisp()
        '-----------------------------------------------------------------------------------------------------
        'Systemくんへイベントの発行
        Select Case Math.Abs(value)
            Case -1
                RaiseEvent ViewPrev(Me, New EventArgs())
            Case 1
                RaiseEvent ViewNext(Me, New EventArgs())
        End Select
        '-----------------------------------------------------------------------------------------------------
        Me.Cursor = Cursors.Default
    End Sub
#Region " tsbMOVE_LEFT "
    ''' <summary>
    ''' Steps one page in Single style and two in Double, so a spread moves by a whole pair.
    ''' </summary>
    Public Sub Move_LEFT()
        If ViewStyle = csCore.pvViewStyle.Single Then
            MovePictureLocation(-1)
        End If
        If ViewStyle = csCore.pvViewStyle.Double Then
            MovePictureLocation(-2)
        End If
        RaiseEvent ViewPrev(Me, New EventArgs())
    End Sub
    Public Sub tsbMOVE_LEFT_Click(ByVal sender As Object, ByVal e As EventArgs)
        Move_LEFT()
    End Sub
    Public Sub tsbMOVE_LEFT_ONE_Click(ByVal sender As Object, ByVal e As EventArgs)
        MovePictureLocation(-1)
        RaiseEvent ViewPrev(Me, New EventArgs())
    End Sub
    Public Sub tsbMOVE_LEFT_MAX_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' -UBound becomes Index 0 in LeftToRight and the last index in RightToLeft once
        ' MovePictureLocation has applied the course and clamped.
        MovePictureLocation(UBound(ContainerDim) * (-1))
        RaiseEvent ViewPrev(Me, New EventArgs())
    End Sub

#End Region

#Region " tsbMOVE_RIGHT "
    Public Sub Move_RIGHT()
        If ViewStyle = csCore.pvViewStyle.Single Then
            MovePictureLocation(1)
        End If
        If ViewStyle = csCore.pvViewStyle.Double Then
            MovePictureLocation(2)
        End If
        RaiseEvent ViewNext(Me, New EventArgs())
    End Sub
    Public Sub tsbMOVE_RIGHT_Click(ByVal sender As Object, ByVal e As EventArgs)
        Move_RIGHT()
    End Sub
    Public Sub tsbMOVE_RIGHT_ONE_Click(ByVal sender As Object, ByVal e As EventArgs)
        MovePictureLocation(1)
        RaiseEvent ViewNext(Me, New EventArgs())
    End Sub
    Public Sub tsbMOVE_RIGHT_MAX_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' UBound becomes the last index in LeftToRight and Index 0 in RightToLeft.
        MovePictureLocation(UBound(ContainerDim))
        RaiseEvent ViewNext(Me, New EventArgs())
    End Sub

#End Region

#Region " SetMainScrollBar "
    Private NowPaintInfo As csCore.PaintInfo
    ''' <summary>
    ''' Works out the full height of the Scroll-mode strip with the same layout as Paint and sizes
    ''' vsbFLP to it: Maximum is the overflow past the bar's height and Tag the pixels per row step
    ''' used for large moves. The value goes to 0, then to NewValue capped at Maximum unless
    ''' NewValue is -1. OriginalBmp must be set.
    ''' </summary>
    Private Sub SetMainScrollBar(Optional ByVal NewValue As Integer = -1)
        Dim ScrollBarValue As csCore.PaintInfo
        Dim CurrentVC As New csCore.clsViewBoardControl
        CurrentVC.CurrentBmp = OriginalBmp
        CurrentVC.pnlViewBoard = Me.pnlVIEW
        CurrentVC.vsbFLP = vsbFLP
        CurrentVC.ViewScrollDirection = csCore.pvViewScrollDirection.Vertical
        CurrentVC.ViewBoardPaintCourseOption = csCore.pvViewCource.TopToBottom
        CurrentVC.ZoomRatio = ZoomRatio
        CurrentVC.ViewBoardPaddingLeft = 20
        CurrentVC.ViewBoardPaddingTop = 5
        CurrentVC.ViewBoardPaddingRight = 20
        CurrentVC.ViewBoardPaddingBottom = 5
        CurrentVC.PCLSize = CInt(Me.pnlVIEW.Width * ZoomRatio)
        '-----------------------------------------------------------------------------------------------------
        '画像枠の幅をセットする場合
        CurrentVC.PCLSizeWidth = Me.pnlVIEW.Width
        '-----------------------------------------------------------------------------------------------------
        '画像枠の高さをセットする場合
        CurrentVC.PCLSizeHeight = Me.pnlVIEW.Width
        '-----------------------------------------------------------------------------------------------------
        CurrentVC.PCLPadding = 5
        CurrentVC.PCLMargin = 0
        ' The result is kept in NowPaintInfo for SetMainScrollBarValue.
        ScrollBarValue = CurrentVC.GetPaintFullArea(OriginalBmp.Count, 0)
        NowPaintInfo = ScrollBarValue

        Me.vsbFLP.Value = 0
        If ScrollBarValue.FullArea.Height > vsbFLP.Height Then
            Dim TotalAreaHeight = 0
            TotalAreaHeight += ScrollBarValue.FullArea.Height - vsbFLP.Height
            Me.vsbFLP.Maximum = CInt(TotalAreaHeight)
            If ScrollBarValue.FullRowCount - ScrollBarValue.PageRowCount <> 0 Then
                ' Maximum 3000 with 12 rows in all and 2 per page: Tag = Fix(3000 / 10) = 300.
                ' When every row fits on one page the whole range is one step.
                Me.vsbFLP.Tag = Fix(Me.vsbFLP.Maximum / (ScrollBarValue.FullRowCount - ScrollBarValue.PageRowCount))
            Else
                Me.vsbFLP.Tag = Fix(Me.vsbFLP.Maximum)
            End If
            ' LargeChange 1 lets the bar reach Maximum, since a scroll bar's top user value is
            ' Maximum - LargeChange + 1; the Scroll handlers supply the real large step from Tag.
            Me.vsbFLP.LargeChange = 1
            Me.vsbFLP.SmallChange = 1
            Me.vsbFLP.Enabled = True
            Me.vsbFLP.Visible = True
            ' The bar is pinned to pnlVIEW's right edge and made as tall as pnlVIEW less the
            ' horizontal bar's height.
            Me.vsbFLP.Location = New Point(pnlVIEW.Width - vsbFLP.Width, vsbFLP.Location.Y)
            Me.vsbFLP.Size = New Size(vsbFLP.Width, pnlVIEW.Height - hsbFLP.Height)
            If NewValue <> -1 Then
                If Me.vsbFLP.Maximum < NewValue Then
                    Me.vsbFLP.Value = Me.vsbFLP.Maximum
                Else
                    Me.vsbFLP.Value = NewValue
                End If
            End If
        Else
            Me.vsbFLP.Maximum = 0
            Me.vsbFLP.Enabled = False
            Me.vsbFLP.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Scrolls to TargetIndex through the painter's MoveScroll with the NowPaintInfo left by the
    ''' last SetMainScrollBar, which must therefore have run first. Does nothing while ContainerBmp
    ''' is Nothing.
    ''' </summary>
    Private Sub SetMainScrollBarValue(ByVal TargetIndex As Integer)
        If IsNothing(ContainerBmp) Then Exit Sub
        Dim CurrentVC As New csCore.clsViewBoardControl
        CurrentVC.CurrentBmp = OriginalBmp
        CurrentVC.pnlViewBoard = Me.pnlVIEW
        CurrentVC.vsbFLP = vsbFLP
        CurrentVC.ViewScrollDirection = csCore.pvViewScrollDirection.Vertical
        CurrentVC.ViewBoardPaintCourseOption = csCore.pvViewCource.TopToBottom
        CurrentVC.ZoomRatio = ZoomRatio
        CurrentVC.ViewBoardPaddingLeft = 20
        CurrentVC.ViewBoardPaddingTop = 5
        CurrentVC.ViewBoardPaddingRight = 20
        CurrentVC.ViewBoardPaddingBottom = 5
        CurrentVC.PCLSize = CInt(Me.pnlVIEW.Width * ZoomRatio)
        '-----------------------------------------------------------------------------------------------------
        '画像枠の幅をセットする場合
        CurrentVC.PCLSizeWidth = Me.pnlVIEW.Width
        '-----------------------------------------------------------------------------------------------------
        '画像枠の高さをセットする場合
        CurrentVC.PCLSizeHeight = Me.pnlVIEW.Width
        '-----------------------------------------------------------------------------------------------------
        CurrentVC.PCLPadding = 5
        CurrentVC.PCLMargin = 0
        CurrentVC.TargetIndex = TargetIndex
        CurrentVC.MoveScroll(NowPaintInfo, True)
    End Sub

    ''' <summary>
    ''' Replaces a large step with Tag's step, clamped to 0..Maximum; small steps and thumb drags
    ''' pass unchanged. e.NewValue already holds the bar's own one-unit step: at 600 with Tag 300, a
    ''' LargeDecrement arrives as 599 and leaves as 299.
    ''' </summary>
    Private Sub vsbFLP_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP.Scroll
        If e.Type = ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(Me.vsbFLP.Tag) >= 0 Then
                e.NewValue = CInt(e.NewValue - Me.vsbFLP.Tag)
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(Me.vsbFLP.Tag) <= Me.vsbFLP.Maximum Then
                e.NewValue = CInt(e.NewValue + Me.vsbFLP.Tag)
            Else
                e.NewValue = Me.vsbFLP.Maximum
            End If
        End If
        Me.pnlVIEW.Refresh()
    End Sub
    ''' <summary>
    ''' The same rule for hsbFLP, used when a page is drawn at 1:1.
    ''' </summary>
    Private Sub hsbFLP_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbFLP.Scroll
        If e.Type = ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(Me.hsbFLP.Tag) >= 0 Then
                e.NewValue = CInt(e.NewValue - Me.hsbFLP.Tag)
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(Me.hsbFLP.Tag) <= Me.hsbFLP.Maximum Then
                e.NewValue = CInt(e.NewValue + Me.hsbFLP.Tag)
            Else
                e.NewValue = Me.hsbFLP.Maximum
            End If
        End If
        Me.pnlVIEW.Refresh()
    End Sub
    ''' <summary>
    ''' Sizes the thumbnail bar's scroll range as SetMainScrollBar does: vertical for a left or
    ''' right bar, horizontal for a bottom or top one, with the unused bar hidden and the used one
    ''' reset to 0. The painter values must match pnlTHUMBNAIL_Paint.
    ''' </summary>
    Private Sub SetThumbnailScrollBar(Optional ByVal count As Integer = 0)
        Dim ScrollBarValue As csCore.PaintInfo
        Dim CurrentVC As New csCore.clsViewBoardControl
        CurrentVC.CurrentBmp = ContainerBmp
        CurrentVC.pnlViewBoard = Me.pnlTHUMBNAIL
        CurrentVC.vsbFLP = vsbFLP_THUMBNAIL
        CurrentVC.hsbFLP = hsbFLP_THUMBNAIL
        CurrentVC.ViewBoardPaintCourseOption = csCore.pvViewCource.LeftToRight
        Select Case ThumbnailPosition
            Case csCore.pvThumbnailPosition.Left, csCore.pvThumbnailPosition.Right
                CurrentVC.ViewScrollDirection = csCore.pvViewScrollDirection.Vertical
            Case csCore.pvThumbnailPosition.Bottom, csCore.pvThumbnailPosition.Top
                CurrentVC.ViewScrollDirection = csCore.pvViewScrollDirection.Horizontal
        End Select
        CurrentVC.ViewBoardPaddingLeft = 0
        CurrentVC.ViewBoardPaddingTop = 5
        CurrentVC.ViewBoardPaddingRight = 0
        CurrentVC.ViewBoardPaddingBottom = 5
        CurrentVC.PCLSize = c_ThumbnailPCLSize
        CurrentVC.PCLPadding = 5
        CurrentVC.PCLMargin = 0
        CurrentVC.PCLBackColor = csCore.DrawingModules.GetColor("FFFFFF")
        CurrentVC.PCLBackColorOpacityOption = "0"
        CurrentVC.PCLBackColorOpacityValue = 100
        CurrentVC.PCLBorderColor = csCore.DrawingModules.GetColor("000000")
        CurrentVC.PCLBorderColorOption = "2"
        CurrentVC.PCLSelectBackColor = csCore.DrawingModules.GetColor("FFC0CB")
        ' A count other than 0 lays out that many cells instead of ContainerBmp's count.
        If count <> 0 Then
            ScrollBarValue = CurrentVC.GetPaintFullArea(count, 0)
        Else
            ScrollBarValue = CurrentVC.GetPaintFullArea(ContainerBmp.Count, 0)
        End If
        '-----------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------
        Select Case ThumbnailPosition
            Case csCore.pvThumbnailPosition.Left, csCore.pvThumbnailPosition.Right
                Me.hsbFLP_THUMBNAIL.Visible = False
                Me.vsbFLP_THUMBNAIL.Value = 0
                If ScrollBarValue.FullArea.Height > Me.pnlTHUMBNAIL.Height Then
                    Dim TotalAreaHeight = 0
                    TotalAreaHeight += ScrollBarValue.FullArea.Height - Me.pnlTHUMBNAIL.Height
                    Me.vsbFLP_THUMBNAIL.Maximum = CInt(TotalAreaHeight)
                    If ScrollBarValue.FullRowCount - ScrollBarValue.PageRowCount <> 0 Then
                        Me.vsbFLP_THUMBNAIL.Tag = Fix(Me.vsbFLP_THUMBNAIL.Maximum / (ScrollBarValue.FullRowCount - ScrollBarValue.PageRowCount))
                    Else
                        Me.vsbFLP_THUMBNAIL.Tag = Fix(Me.vsbFLP_THUMBNAIL.Maximum)
                    End If
                    Me.vsbFLP_THUMBNAIL.LargeChange = 1
                    Me.vsbFLP_THUMBNAIL.SmallChange = 1
                    Me.vsbFLP_THUMBNAIL.Enabled = True
                    Me.vsbFLP_THUMBNAIL.Visible = True
                Else
                    Me.vsbFLP_THUMBNAIL.Maximum = 0
                    Me.vsbFLP_THUMBNAIL.Enabled = False
                    Me.vsbFLP_THUMBNAIL.Visible = False
                End If
            Case csCore.pvThumbnailPosition.Bottom, csCore.pvThumbnailPosition.Top
                Me.vsbFLP_THUMBNAIL.Visible = False
                Me.hsbFLP_THUMBNAIL.Value = 0
                If ScrollBarValue.FullArea.Width > Me.pnlTHUMBNAIL.Width Then
                    Dim TotalAreaWidth = 0
                    TotalAreaWidth += ScrollBarValue.FullArea.Width - Me.pnlTHUMBNAIL.Width
                    Me.hsbFLP_THUMBNAIL.Maximum = CInt(TotalAreaWidth)
                    If ScrollBarValue.FullColumnCount - ScrollBarValue.PageColumnCount <> 0 Then
                        Me.hsbFLP_THUMBNAIL.Tag = Fix(Me.hsbFLP_THUMBNAIL.Maximum / (ScrollBarValue.FullColumnCount - ScrollBarValue.PageColumnCount))
                    Else
                        Me.hsbFLP_THUMBNAIL.Tag = Fix(Me.hsbFLP_THUMBNAIL.Maximum)
                    End If
                    Me.hsbFLP_THUMBNAIL.LargeChange = 1
                    Me.hsbFLP_THUMBNAIL.SmallChange = 1
                    Me.hsbFLP_THUMBNAIL.Enabled = True
                    Me.hsbFLP_THUMBNAIL.Visible = True
                Else
                    Me.hsbFLP_THUMBNAIL.Maximum = 0
                    Me.hsbFLP_THUMBNAIL.Enabled = False
                    Me.hsbFLP_THUMBNAIL.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A click on a thumbnail makes it the only checked entry and jumps to it; the thumbnail's
    ''' number is used directly as Index.
    ''' </summary>
    Private Sub pnlTHUMBNAIL_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTHUMBNAIL.MouseClick
        Dim ClickPictureIndex As Integer
        ClickPictureIndex = csCore.ImageModules.GetClickablePictureIndex(hasBmpRect_Thumb, e)
        If ClickPictureIndex = -1 Then Exit Sub
        For n As Integer = 0 To ContainerBmp.Count - 1
            ContainerBmp.Item(n).Checked = False
        Next
        ContainerBmp.Item(ClickPictureIndex).Checked = True
        Me.pnlTHUMBNAIL.Refresh()
        Index = ClickPictureIndex
        ImageDisp()
    End Sub

    ''' <summary>
    ''' One painter kept for the thumbnail bar and refilled on every paint; hasBmpRect_Thumb carries
    ''' its rectangles from one paint to the next click.
    ''' </summary>
    Dim CurrentVC As New csCore.clsViewBoardControl
    Private hasBmpRect_Thumb As Hashtable
    Private Sub pnlTHUMBNAIL_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTHUMBNAIL.Paint
        CurrentVC.CurrentBmp = ContainerBmp
        CurrentVC.pnlViewBoard = Me.pnlTHUMBNAIL
        CurrentVC.vsbFLP = vsbFLP_THUMBNAIL
        CurrentVC.hsbFLP = hsbFLP_THUMBNAIL
        CurrentVC.ViewBoardPaintCourseOption = csCore.pvViewCource.LeftToRight
        Select Case ThumbnailPosition
            Case csCore.pvThumbnailPosition.Left, csCore.pvThumbnailPosition.Right
                CurrentVC.ViewScrollDirection = csCore.pvViewScrollDirection.Vertical
            Case csCore.pvThumbnailPosition.Bottom, csCore.pvThumbnailPosition.Top
                CurrentVC.ViewScrollDirection = csCore.pvViewScrollDirection.Horizontal
        End Select
        CurrentVC.ViewBoardPaddingLeft = 0
        CurrentVC.ViewBoardPaddingTop = 5
        CurrentVC.ViewBoardPaddingRight = 0
        CurrentVC.ViewBoardPaddingBottom = 5
        CurrentVC.PCLSize = c_ThumbnailPCLSize
        CurrentVC.PCLPadding = 5
        CurrentVC.PCLMargin = 0
        CurrentVC.PCLBackColor = Color.Transparent
        CurrentVC.PCLBackColorOpacityOption = CType(False, String)
        CurrentVC.PCLBackColorOpacityValue = 100
        CurrentVC.PCLBorderColor = csCore.DrawingModules.GetColor("000000")
        CurrentVC.PCLBorderColorOption = "2"
        CurrentVC.PCLSelectBackColor = csCore.DrawingModules.GetColor("FFC0CB")
        CurrentVC.hasBmpRect = Me.hasBmpRect_Thumb
        '-----------------------------------------------------------------------------------------------
        CurrentVC.isThumbBitmapMemory = csCore.xbThumbnailBitmapMemory.yes
        CurrentVC.ImageSourceOption = csCore.xbImageSource.original
        '-----------------------------------------------------------------------------------------------
        CurrentVC.e = e
        CurrentVC.Paint(-1)
        Me.hasBmpRect_Thumb = CurrentVC.hasBmpRect
    End Sub
    Private Sub vsbFLP_THUMBNAIL_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP_THUMBNAIL.Scroll
        If e.Type = ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(Me.vsbFLP_THUMBNAIL.Tag) >= 0 Then
                e.NewValue = CInt(e.NewValue - Me.vsbFLP_THUMBNAIL.Tag)
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(Me.vsbFLP_THUMBNAIL.Tag) <= Me.vsbFLP_THUMBNAIL.Maximum Then
                e.NewValue = CInt(e.NewValue + Me.vsbFLP_THUMBNAIL.Tag)
            Else
                e.NewValue = Me.vsbFLP_THUMBNAIL.Maximum
            End If
        End If
        Me.pnlTHUMBNAIL.Refresh()
    End Sub
    Private Sub hsbFLP_THUMBNAIL_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbFLP_THUMBNAIL.Scroll
        If e.Type = ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(Me.hsbFLP_THUMBNAIL.Tag) >= 0 Then
                e.NewValue = CInt(e.NewValue - Me.hsbFLP_THUMBNAIL.Tag)
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(Me.hsbFLP_THUMBNAIL.Tag) <= Me.hsbFLP_THUMBNAIL.Maximum Then
                e.NewValue = CInt(e.NewValue + Me.hsbFLP_THUMBNAIL.Tag)
            Else
                e.NewValue = Me.hsbFLP_THUMBNAIL.Maximum
            End If
        End If
        Me.pnlTHUMBNAIL.Refresh()
    End Sub

    ''' <summary>
    ''' Acts on the control under the pointer, not the focused one. In Page mode a notch up always
    ''' moves to a lower Index whatever the course: LeftToRight passes -1, RightToLeft passes +1,
    ''' which MovePictureLocation turns round. In Scroll mode a notch moves half the panel height,
    ''' on the thumbnail bar 70 pixels, each clamped to 0..Maximum.
    ''' </summary>
    Private Sub CsTableLayoutPanel1_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CsTableLayoutPanel1.MouseWheel
        '*マウスポインタの下にあるコントロールを取得する
        Dim target As Control = Me.CsTableLayoutPanel1.GetChildAtPoint(Me.CsTableLayoutPanel1.PointToClient(System.Windows.Forms.Cursor.Position))
        '*その場所にコントロールがない時は、スクロールキャンセル
        If target Is Nothing Then Exit Sub
        Dim move As Integer
        Select Case target.Name
            Case Me.pnlVIEW.Name
                Select Case ViewMode
                    Case csCore.pvViewMode.Page
                        Select Case ViewCource
                            Case csCore.pvViewCource.LeftToRight
                                Select Case Math.Sign(e.Delta)
                                    Case 1 'ホイールを上へ回した
                                        If ViewStyle = csCore.pvViewStyle.Single Then
                                            MovePictureLocation(-1)
                                        End If
                                        If ViewStyle = csCore.pvViewStyle.Double Then
                                            MovePictureLocation(-2)
                                        End If
                                    Case -1 'ホイールを下へ回した
                                        If ViewStyle = csCore.pvViewStyle.Single Then
                                            MovePictureLocation(1)
                                        End If
                                        If ViewStyle = csCore.pvViewStyle.Double Then
                                            MovePictureLocation(2)
                                        End If
                                End Select
                            Case Else
                                Select Case Math.Sign(e.Delta)
                                    Case 1 'ホイールを上へ回した
                                        If ViewStyle = csCore.pvViewStyle.Single Then
                                            MovePictureLocation(1)
                                        End If
                                        If ViewStyle = csCore.pvViewStyle.Double Then
                                            MovePictureLocation(2)
                                        End If
                                    Case -1 'ホイールを下へ回した
                                        If ViewStyle = csCore.pvViewStyle.Single Then
                                            MovePictureLocation(-1)
                                        End If
                                        If ViewStyle = csCore.pvViewStyle.Double Then
                                            MovePictureLocation(-2)
                                        End If
                                End Select
                        End Select
                    Case Else
                        If Me.vsbFLP.Maximum <> 0 Then
                            ' pnlVIEW 600 high gives 300 pixels per notch; at value 200 a notch up
                            ' goes to 0 instead of -100.
                            move = CInt(Me.pnlVIEW.Height / 2)
                            Select Case Math.Sign(e.Delta)
                                Case 1 'ホイールを上へ回した
                                    If (Me.vsbFLP.Value - move) >= 0 Then
                                        Me.vsbFLP.Value -= move
                                    Else
                                        Me.vsbFLP.Value -= Me.vsbFLP.Value
                                    End If
                                Case -1 'ホイールを下へ回した
                                    If (Me.vsbFLP.Value + move) <= Me.vsbFLP.Maximum Then
                                        Me.vsbFLP.Value += move
                                    Else
                                        Me.vsbFLP.Value = Me.vsbFLP.Maximum
                                    End If
                            End Select
                            Me.pnlVIEW.Refresh()
                        End If
                End Select
            Case Me.pnlTHUMBNAIL.Name
                Select Case ThumbnailPosition
                    Case csCore.pvThumbnailPosition.Left, csCore.pvThumbnailPosition.Right
                        ' A bar with nothing to scroll (Maximum 0) ignores the wheel.
                        If Me.vsbFLP_THUMBNAIL.Maximum = 0 Then Exit Sub
                        move = 70
                        Select Case Math.Sign(e.Delta)
                            Case 1 'ホイールを上へ回した
                                If (Me.vsbFLP_THUMBNAIL.Value - move) >= 0 Then
                                    Me.vsbFLP_THUMBNAIL.Value -= move
                                Else
                                    Me.vsbFLP_THUMBNAIL.Value -= Me.vsbFLP_THUMBNAIL.Value
                                End If
                            Case -1 'ホイールを下へ回した
                                If (Me.vsbFLP_THUMBNAIL.Value + move) <= Me.vsbFLP_THUMBNAIL.Maximum Then
                                    Me.vsbFLP_THUMBNAIL.Value += move
                                Else
                                    Me.vsbFLP_THUMBNAIL.Value = Me.vsbFLP_THUMBNAIL.Maximum
                                End If
                        End Select
                    Case Else
                        If Me.hsbFLP_THUMBNAIL.Maximum = 0 Then Exit Sub
                        move = 70
                        Select Case Math.Sign(e.Delta)
                            Case 1 'ホイールを上へ回した
                                If (Me.hsbFLP_THUMBNAIL.Value - move) >= 0 Then
                                    Me.hsbFLP_THUMBNAIL.Value -= move
                                Else
                                    Me.hsbFLP_THUMBNAIL.Value -= Me.hsbFLP_THUMBNAIL.Value
                                End If
                            Case -1 'ホイールを下へ回した
                                If (Me.hsbFLP_THUMBNAIL.Value + move) <= Me.hsbFLP_THUMBNAIL.Maximum Then
                                    Me.hsbFLP_THUMBNAIL.Value += move
                                Else
                                    Me.hsbFLP_THUMBNAIL.Value = Me.hsbFLP_THUMBNAIL.Maximum
                                End If
                        End Select
                End Select
                Me.pnlTHUMBNAIL.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' One-shot: gives pnlVIEW focus at its first tick and turns itself off.
    ''' </summary>
    Private Sub timActivateTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timActivateTimer.Tick
        Me.pnlVIEW.Select()
        Me.timActivateTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Fires one interval after the last move in the right-edge zone, because MouseMove restarts
    ''' it, and hides the zoom bar.
    ''' </summary>
    Private Sub timDrawBarTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timDrawBarTimer.Tick
        isDrawBar = False
        Me.Cursor = Cursors.Default
        Me.pnlVIEW.Refresh()
    End Sub
#End Region

#Region "  "

    ''' <summary>
    ''' Both size items set isOriginalSizePaint and redisplay; ImageDisp then sizes the scroll bars
    ''' for 1:1 drawing or hides them.
    ''' </summary>
    Private Sub tsmPICTURE_PICSIZE_ORIGINAL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPICTURE_PICSIZE_ORIGINAL.Click
        Me.Cursor = Cursors.WaitCursor
        isOriginalSizePaint = True
        ImageDisp()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub tsmPICTURE_PICSIZE_WINDOW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPICTURE_PICSIZE_WINDOW.Click
        Me.Cursor = Cursors.WaitCursor
        isOriginalSizePaint = False
        ImageDisp()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Flips the drag option and stores it as "true" or "false" under the project's config, where
    ''' InitForm reads it back.
    ''' </summary>
    Private Sub tsmPICTURE_ZOOM_DRAG_ACTION_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPICTURE_ZOOM_DRAG_ACTION_1.Click
        If Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Checked = True Then
            Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Checked = False
        Else
            Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Checked = True
        End If
        If Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Checked = True Then
            'DrawZoomActOption1
            csCore.CatalogModules.WriteConfig(Me.ProjectPath, "IMV Drag Zoom Action Option 1", "true")
            isDrawZoomActOption1 = True
        Else
            csCore.CatalogModules.WriteConfig(Me.ProjectPath, "IMV Drag Zoom Action Option 1", "false")
            isDrawZoomActOption1 = False
        End If
    End Sub

    ''' <summary>
    ''' The Tag set at the right click is an offset from Index. Page mode, Index 10 and a click on
    ''' the second page give Tag 1, so entry 11 is queued; in Scroll mode picture 14 with Index 10
    ''' gives Tag 4, and again entry 14. The host form must be a csXBForm, or the cast throws.
    ''' </summary>
    Private Sub tsmPICTURE_QUEUE_CREATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPICTURE_QUEUE_CREATE.Click
        Dim ClickPictureIndex As Integer
        ClickPictureIndex = CType(Me.tsmPICTURE_QUEUE.Tag, Integer)
        Dim CFI As csCore.csFileInfo
        Dim FileList As List(Of csCore.csFileInfo)
        FileList = New List(Of csCore.csFileInfo)
        CFI = New csCore.csFileInfo
        CFI.InfoType = csCore.csFileInfoType.Tag
        CFI.AlbumId = ContainerBmp(Index + ClickPictureIndex).FileInfo.AlbumId
        CFI.FileName = ContainerBmp(Index + ClickPictureIndex).FileInfo.FileName
        FileList.Add(CFI)

        CType(Me.FindForm, csCore.Forms.csXBForm).CreateQueueForFileList(FileList)
    End Sub

    Private Sub tsmPICTURE_QUEUE_ADD_Item_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Asks first, with Cancel as the default button; Cancel ends here. The clicked item's Tag
        ' is the queue ID set when the menu was built.
        If MsgBox("選択した画像をキューに登録します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub
        Dim tsmItem As ToolStripMenuItem
        tsmItem = CType(sender, ToolStripMenuItem)
        Dim ClickPictureIndex As Integer
        ClickPictureIndex = CType(Me.tsmPICTURE_QUEUE.Tag, Integer)
        Dim CFI As csCore.csFileInfo
        Dim FileList As List(Of csCore.csFileInfo)
        FileList = New List(Of csCore.csFileInfo)
        CFI = New csCore.csFileInfo
        CFI.InfoType = csCore.csFileInfoType.Tag
        CFI.AlbumId = ContainerBmp(Index + ClickPictureIndex).FileInfo.AlbumId
        CFI.FileName = ContainerBmp(Index + ClickPictureIndex).FileInfo.FileName
        FileList.Add(CFI)

        CType(Me.FindForm, csCore.Forms.csXBForm).AddQueueForFileList(CType(tsmItem.Tag, String), FileList)
    End Sub

#End Region


End Class
