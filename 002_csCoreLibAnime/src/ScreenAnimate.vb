''' <summary>
''' Runs a slideshow on a control, either a borderless, maximized, topmost form it creates itself or
''' a control passed in, switching between pre-scaled bitmaps with one of the effects listed in
''' AnimateTypeInfo. InitialSettings must run before Add or SetFolderFiles, because it creates the
''' path and image lists and the timer. AnimateStart builds an effect object and enables a timer
''' whose ticks repaint the container; each Paint call either holds the current image for HoldTime
''' seconds or advances the transition by lowering CurrentAlpha from 1 toward 0. When a transition
''' finishes, the indices wrap forward, a missing next image is loaded, and a new effect is built.
''' DisposeSettings releases the timer, the effect, the bitmaps and the self-created form.
''' </summary>
Public Class ScreenAnimate
    
    ''' <summary>
    ''' Matches the enum values Fade (1) through Mozaic (29), so SetAnimateType can pick a random
    ''' value from that range.
    ''' </summary>
    Dim AnimateTypeCount As Integer = 29
    Dim isStarted As Boolean
    Dim isContainerSet As Boolean

    Dim DefaultInterval As Integer = 16

    Dim ContainerForm As Form
    Dim Paths As List(Of String)
    Dim Images As List(Of Bitmap)
    ''' <summary>
    ''' TargetIndex is the image being shown and NextIndex the one it changes into; both index Paths
    ''' and Images in parallel and are kept in range by PerfomeStep.
    ''' </summary>
    Dim TargetIndex As Integer
    Dim NextIndex As Integer
    Private WithEvents RefreshTimer As Timer
    ''' <summary>
    ''' True while the current image is held still; false while a transition runs.
    ''' </summary>
    Dim HoldImage As Boolean
    ''' <summary>
    ''' Tick count in milliseconds when the hold phase began; Paint compares it with the current
    ''' tick count to end the hold.
    ''' </summary>
    Dim OldTime As Integer

    ''' <summary>
    ''' Transition progress: 1 at the start of a change, lowered each frame until it drops below 0,
    ''' which ends the transition.
    ''' </summary>
    Dim CurrentAlpha As Single
    Dim FadeIn As Boolean

    Dim CurrentAnimateType As AnimateTypeInfo
    Dim ac As AnimateBaseClass

    Property Container As Control
        Get
            Return c_Container
        End Get
        Set(value As Control)
            c_Container = value
        End Set
    End Property
    Private c_Container As Control

    Property isKeyClosing As Boolean
        Get
            Return c_isKeyClosing
        End Get
        Set(value As Boolean)
            c_isKeyClosing = value
        End Set
    End Property
    Private c_isKeyClosing As Boolean

    ''' <summary>
    ''' Falls back to the first image when the index is past the loaded bitmaps; with no images
    ''' loaded at all, indexing would throw, so at least one image must be added before
    ''' AnimateStart.
    ''' </summary>
    Private ReadOnly Property CurrentImage As Bitmap
        Get
            If Images.Count - 1 < TargetIndex Then
                Return Images(0)
            Else
                Return Images(TargetIndex)
            End If
        End Get
    End Property
    Private ReadOnly Property NextImage As Bitmap
        Get
            If Images.Count - 1 < NextIndex Then
                Return Images(0)
            Else
                Return Images(NextIndex)
            End If
        End Get
    End Property

    Public Property AnimateType As AnimateTypeInfo
        Get
            Return c_AnimateType
        End Get
        Set(value As AnimateTypeInfo)
            c_AnimateType = value
        End Set
    End Property
    Private c_AnimateType As AnimateTypeInfo

    Public Property BackColor As Color
        Get
            Return c_BackColor
        End Get
        Set(value As Color)
            c_BackColor = value
        End Set
    End Property
    Private c_BackColor As Color

    ''' <summary>
    ''' Measured in seconds; Paint compares it with elapsed milliseconds divided by 1000.
    ''' </summary>
    Public Property HoldTime As Single
        Get
            Return c_HoldTime
        End Get
        Set(value As Single)
            c_HoldTime = value
        End Set
    End Property
    Private c_HoldTime As Single

    Public Property DispInfo As Boolean
        Get
            Return c_DispInfo
        End Get
        Set(value As Boolean)
            c_DispInfo = value
        End Set
    End Property
    Private c_DispInfo As Boolean

    Public ReadOnly Property FileCount As Integer
        Get
            Return Paths.Count
        End Get
    End Property

    ''' <summary>
    ''' Creates an owned full-screen form; only this constructor leaves isContainerSet False, so
    ''' DisposeSettings closes the form. No KeyDown handler is attached here.
    ''' </summary>
    Public Sub New()
        isContainerSet = False
        ContainerForm = New Form
        ContainerForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ContainerForm.WindowState = FormWindowState.Maximized
        ContainerForm.TopLevel = True
        ContainerForm.TopMost = True
        Container = ContainerForm
        AddHandler Container.Paint, AddressOf Container_Paint
    End Sub

    ''' <summary>
    ''' Draws on a caller's control and hooks its KeyDown, so Escape can close the form that hosts
    ''' it.
    ''' </summary>
    Public Sub New(c As Control)
        isContainerSet = True
        Container = c
        AddHandler Container.KeyDown, AddressOf Container_KeyDown
        AddHandler Container.Paint, AddressOf Container_Paint
    End Sub

    ''' <summary>
    ''' Resets the lists, flags and defaults: a Fade effect, a black background and a 3-second hold.
    ''' It must run before any other member that touches Paths, Images or RefreshTimer.
    ''' </summary>
    Public Sub InitialSettings()
        Paths = New List(Of String)
        Images = New List(Of Bitmap)

        isStarted = False
        isKeyClosing = True
        FadeIn = False
        CurrentAlpha = 1
        AnimateType = AnimateTypeInfo.Fade
        BackColor = Color.Black
        HoldTime = 3
        DispInfo = False

        RefreshTimer = New Timer
        RefreshTimer.Interval = DefaultInterval
    End Sub

    Public Sub DisposeSettings()
        isStarted = False
        If RefreshTimer IsNot Nothing Then
            RefreshTimer.Enabled = False
            RefreshTimer.Dispose()
        End If
        If IsNothing(ac) = False Then
            ac.Dispose()
            ac = Nothing
        End If
        If Images IsNot Nothing Then
            For Each b In Images
                b.Dispose()
            Next
            Images.Clear()
        End If
        ' Only the form created by the parameterless constructor is closed here; a caller's
        ' control stays open.
        If isContainerSet = False Then
            ContainerForm.Close()
            ContainerForm.Dispose()
            ContainerForm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Adds only the files directly in the folder whose names end in "jpg" in any case; ".jpeg"
    ''' files and subfolders are skipped.
    ''' </summary>
    Public Sub SetFolderFiles(Path As String)
        Dim files = IO.Directory.GetFiles(Path)
        For Each F In files
            If LCase(Right(F, 3)) = "jpg" Then
                Add(F)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only the first two paths are decoded at once, which gives the first transition both a
    ''' current and a next image; later images are loaded by Animate when the show reaches them.
    ''' </summary>
    Public Sub Add(Path As String)
        If Images.Count < 2 Then
            LoadImage(Path, False)
        End If
        Paths.Add(Path)
    End Sub
    ''' <summary>
    ''' Load takes no arguments, so the path is passed to it through PrPath. Every call in this
    ''' class passes False, so decoding runs on the caller's thread.
    ''' </summary>
    Private Sub LoadImage(Path As String, Optional ASync As Boolean = True)
        PrPath = Path
        If ASync Then
            Dim th As New Threading.Thread(AddressOf Load)
            th.Start()
        Else
            Load()
        End If
    End Sub
    Dim PrPath As String
    ''' <summary>
    ''' Load adds nothing when the file does not exist.
    ''' </summary>
    Private Sub Load()
        If IO.File.Exists(PrPath) = True Then
            Dim bmb As Bitmap
            Using stream As New IO.FileStream(PrPath, IO.FileMode.Open, IO.FileAccess.Read)

                bmb = Image.FromStream(stream)
                Try
                    Dim bmr As Bitmap
                    Dim grr As Graphics
                    ' The container width limits both sides, so each image fits in a square of
                    ' that size.
                    Dim Resize = GetResize(Container.Width, bmb.Size, False)
                    Dim rw As Integer = Resize.Width
                    Dim rh As Integer = Resize.Height

                    ' Drawing into a new bitmap gives an image that no longer depends on the
                    ' stream, so the stream and the decoded original can be released.
                    bmr = New Bitmap(rw, rh)
                    grr = Graphics.FromImage(bmr)
                    grr.InterpolationMode = Drawing2D.InterpolationMode.Default
                    grr.DrawImage(bmb, 0, 0, rw, rh)

                    grr.Dispose()
                    grr = Nothing

                    Images.Add(bmr)
                Finally
                    bmb.Dispose()
                End Try
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Scales sz so it fits in a value-by-value square while keeping its aspect ratio. With zoom,
    ''' the width is first set to value even when that enlarges the image. For example, value 1000
    ''' and 2000x1500 without zoom gives 1000x750; 800x1200 gives 666x1000 through the height clamp
    ''' below.
    ''' </summary>
    Public Function GetResize(value As Integer, sz As Size, zoom As Boolean) As Size 'PIC 에 Resizing
        Dim w As Integer = sz.Width
        Dim h As Integer = sz.Height

        If zoom Then
            w = value
            h = CInt(Fix(h * (value / sz.Width)))
        Else
            If w > value Then
                h = CInt(Fix(h * (value / w)))
                w = value
            End If
        End If
        ' This check runs after either branch, so a tall image is also capped on height.
        If h > value Then
            w = CInt(Fix(w * (value / h)))
            h = value
        End If
        Dim mSize = New Size(w, h)
        Return mSize
    End Function

    Private NextLoad As Boolean

    Public Sub AnimateStart()
        ' Set to -1 so that PerfomeStep moves it to 0 and sets NextIndex to 1, or to 0 when only
        ' one path exists.
        TargetIndex = -1
        PerfomeStep()
        SetAnimateType()
        isStarted = True
        Container.Visible = True
        HoldImage = True
        NextLoad = True
        RefreshTimer.Enabled = True
        OldTime = Environment.TickCount
    End Sub

    Public Sub AnimateStop()
        isStarted = False
    End Sub
    Private Sub SetAnimateType()
        Select Case AnimateType
            Case AnimateTypeInfo.Random
                Dim r = New Random
                ' Next(29) returns 0 to 28, so adding 1 gives 1 to 29, the range from Fade to
                ' Mozaic, and never Random (99).
                Dim n = r.Next(AnimateTypeCount)
                n += 1
                CurrentAnimateType = CType(n, AnimateTypeInfo)
            Case Else
                CurrentAnimateType = AnimateType
        End Select
        InitAnimate()
    End Sub
    ''' <summary>
    ''' The previous effect is disposed before a new one replaces it. An effect is built for every
    ''' enum value except Random, which SetAnimateType never passes.
    ''' </summary>
    Private Sub InitAnimate()
        If IsNothing(ac) = False Then
            ac.Dispose()
        End If

        Select Case CurrentAnimateType
            Case AnimateTypeInfo.Fade
                ac = New AnimateClassFade(Container)
            Case AnimateTypeInfo.SwipeLeftOut
                ' Every swipe variant uses the same swipe class and differs only in the
                ' iOption1/iOption2 pair given to it.
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 2
                ac.iOption2 = 8
            Case AnimateTypeInfo.SwipeLeftDownOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 3
                ac.iOption2 = 7
            Case AnimateTypeInfo.SwipeLeftUpOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 1
                ac.iOption2 = 9
            Case AnimateTypeInfo.SwipeTopOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 4
                ac.iOption2 = 6
            Case AnimateTypeInfo.SwipeCenterOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 5
                ac.iOption2 = 5
            Case AnimateTypeInfo.SwipeBottomOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 6
                ac.iOption2 = 4
            Case AnimateTypeInfo.SwipeRightOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 8
                ac.iOption2 = 2
            Case AnimateTypeInfo.SwipeRightDownOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 9
                ac.iOption2 = 1
            Case AnimateTypeInfo.SwipeRightUpOut
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 7
                ac.iOption2 = 3
            Case AnimateTypeInfo.SwipeLeftDownOutToRightDownIn
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 3
                ac.iOption2 = 9
            Case AnimateTypeInfo.SwipeRightDownOutToLeftDownIn
                ac = New AnimateClassSwipe(Container)
                ac.iOption1 = 9
                ac.iOption2 = 3
            ' FrameCount is the amount taken off CurrentAlpha each frame: 0.1 ends a transition
            ' after about ten paints, while 0.04 takes about twenty-five.
            Case AnimateTypeInfo.SmallTileLeftToRight
                ac = New AnimateClassTileLeftToRight(Container)
                ac.FrameCount = 0.1
                ac.ColumnCount = 17
                ac.RowCount = 17
            Case AnimateTypeInfo.MidiumTileLeftToRight
                ac = New AnimateClassTileLeftToRight(Container)
                ac.FrameCount = 0.1
                ac.ColumnCount = 11
                ac.RowCount = 11
            Case AnimateTypeInfo.BigTileLeftToRight
                ac = New AnimateClassTileLeftToRight(Container)
                ac.FrameCount = 0.04
                ac.ColumnCount = 5
                ac.RowCount = 5
            Case AnimateTypeInfo.ThreeTileLeftToRight
                ac = New AnimateClassTileLeftToRight(Container)
                ac.FrameCount = 0.04
                ac.ColumnCount = 3
                ac.RowCount = 3
            Case AnimateTypeInfo.PageSwipeLeft
                ac = New AnimateClassPageSwipeLeft(Container)
            Case AnimateTypeInfo.PageSwipeLeftWithNext
                ac = New AnimateClassPageSwipeLeftWithNext(Container)
            Case AnimateTypeInfo.PageSwipeRight
                ac = New AnimateClassPageSwipeRight(Container)
            Case AnimateTypeInfo.PageSwipeRightWithNext
                ac = New AnimateClassPageSwipeRightWithNext(Container)
            Case AnimateTypeInfo.PageSwipeBottom
                ac = New AnimateClassPageSwipeBottom(Container)
            Case AnimateTypeInfo.PageSwipeBottomWithNext
                ac = New AnimateClassPageSwipeBottomWithNext(Container)
            Case AnimateTypeInfo.ClipRect
                ac = New AnimateClassClipRect(Container)
            Case AnimateTypeInfo.ClipEllipse
                ac = New AnimateClassClipEllipse(Container)
            Case AnimateTypeInfo.ClipEllipseBug1
                ac = New AnimateClassClipEllipseBug(Container)
                ac.iOption1 = 1
            Case AnimateTypeInfo.ClipEllipseBug2
                ac = New AnimateClassClipEllipseBug(Container)
                ac.iOption1 = 2
            Case AnimateTypeInfo.ClipEllipseBug3
                ac = New AnimateClassClipEllipseBug(Container)
                ac.iOption1 = 3
            Case AnimateTypeInfo.HalfColor
                ac = New AnimateClassHalfColor(Container)
            Case AnimateTypeInfo.Mozaic
                ac = New AnimateClassMozaic(Container)
        End Select
        ' Mozaic alone repaints every 20 ms; every other effect puts the timer back to 16 ms.
        If CurrentAnimateType = AnimateTypeInfo.Mozaic Then
            RefreshTimer.Interval = 20
        Else
            RefreshTimer.Interval = DefaultInterval
        End If

        ' The effect gets the current and next bitmaps once per transition; InitAnimate runs again
        ' when the next transition starts.
        ac.Init(CurrentImage, NextImage)
    End Sub
    ''' <summary>
    ''' Does nothing after AnimateStop or before AnimateStart, because it returns early while
    ''' isStarted is False. With DispInfo, it draws the effect number and name, and the seconds
    ''' since OldTime.
    ''' </summary>
    Public Sub Paint(e As PaintEventArgs)
        If isStarted = False Then
            Exit Sub
        End If

        e.Graphics.Clear(BackColor)
        If DispInfo Then e.Graphics.DrawString("#" & CInt(CurrentAnimateType) & " " & ac.Name, Container.Font, Brushes.Red, 0, 0)
        Animate(e)
        If DispInfo Then e.Graphics.DrawString("#" & (Environment.TickCount - OldTime) / 1000, Container.Font, Brushes.Red, 0, 30)

        ' With HoldTime 3, the hold ends on the first paint at least 3000 ms after OldTime, and
        ' the next frame then starts lowering CurrentAlpha.
        If HoldImage Then
            If NextLoad = False Then
                NextLoad = True
            End If
            If HoldTime <= (Environment.TickCount - OldTime) / 1000 Then
                HoldImage = False
                NextLoad = True
            End If
        Else
            ' Moving OldTime forward on every transition frame makes the next hold count from the
            ' end of the transition.
            OldTime = Environment.TickCount
        End If
    End Sub
    Private Sub StepFrame(value As Single)
        If HoldImage = False Then
            CurrentAlpha -= value
        End If
    End Sub
    ''' <summary>
    ''' When CurrentAlpha goes below 0, the show advances: alpha goes back to 1, the hold begins,
    ''' the indices step forward, any missing bitmap is loaded and a new effect is built. The effect
    ''' is then drawn at the current alpha.
    ''' </summary>
    Private Sub Animate(ByRef e As PaintEventArgs)
        StepFrame(ac.FrameCount)
        If CurrentAlpha < 0 Then
            CurrentAlpha = 1
            HoldImage = True
            NextLoad = False
            PerfomeStep()
            ' Images grow in path order, so a count that does not reach NextIndex means the next
            ' image has not been decoded yet.
            If Images.Count - 1 < NextIndex Then
                LoadImage(Paths(NextIndex), False)
            End If
            SetAnimateType()
        End If
        ac.Animate(e, CurrentAlpha)
    End Sub

    ''' <summary>
    ''' Moves both indices forward and wraps them; with three paths, TargetIndex 2 gives NextIndex
    ''' 3, which wraps to 0.
    ''' </summary>
    Public Sub PerfomeStep()
        TargetIndex += 1
        If Paths.Count - 1 < TargetIndex Then
            TargetIndex = 0
        End If
        NextIndex = TargetIndex + 1
        If Paths.Count - 1 < NextIndex Then
            NextIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The timer is paused while Refresh paints synchronously, so ticks do not pile up behind a
    ''' slow frame. Selecting the container keeps keyboard focus on it so Escape reaches KeyDown.
    ''' </summary>
    Private Sub RefreshTimer_Tick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick
        RefreshTimer.Enabled = False
        Container.Refresh()
        RefreshTimer.Enabled = True
        Container.Select()
    End Sub

    ''' <summary>
    ''' Works only when isKeyClosing is set and the container's parent is a Form; the timer and
    ''' isStarted are cleared first so no further frame paints during the close.
    ''' </summary>
    Private Sub Container_KeyDown(sender As Object, e As KeyEventArgs)
        If isKeyClosing Then
            If e.KeyCode = Keys.Escape Then
                RefreshTimer.Enabled = False
                isStarted = False
                CType(Container.Parent, Form).Close()
            End If
        End If
    End Sub
    Private Sub Container_Paint(sender As Object, e As PaintEventArgs)
        Paint(e)
    End Sub

    ''' <summary>
    ''' Values run one after another from Fade = 1 to Mozaic = 29; Random sits outside that range so
    ''' the random pick never returns it.
    ''' </summary>
    Public Enum AnimateTypeInfo
        Fade = 1
        SwipeLeftOut
        SwipeLeftDownOut
        SwipeLeftUpOut
        SwipeTopOut
        SwipeCenterOut
        SwipeBottomOut
        SwipeRightOut
        SwipeRightDownOut
        SwipeRightUpOut
        SwipeLeftDownOutToRightDownIn
        SwipeRightDownOutToLeftDownIn
        SmallTileLeftToRight
        MidiumTileLeftToRight
        BigTileLeftToRight
        ThreeTileLeftToRight
        PageSwipeLeft
        PageSwipeLeftWithNext
        PageSwipeRight
        PageSwipeRightWithNext
        PageSwipeBottom
        PageSwipeBottomWithNext
        ClipRect
        ClipEllipse
        ClipEllipseBug1
        ClipEllipseBug2
        ClipEllipseBug3
        HalfColor
        Mozaic
        Random = 99
    End Enum

    
End Class
