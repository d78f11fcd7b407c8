''' <summary>
''' Paints one frame of a transition from one bitmap to another on a control's paint surface, with
''' one subclass per effect. Init takes the outgoing and incoming images, centers each in the
''' container and creates the ColorMatrix and ImageAttributes, so it must run before Animate. Each
''' Animate call stores the frame value, writes the matrix diagonal, applies it with SetColorMatrix
''' and draws through it, usually the current image first and the next one over it. A Frame of
''' exactly 1 makes most effects draw only the current image. The mosaic effect prerenders its steps
''' on th worker threads during Init.
''' </summary>
Public Class AnimateBaseClass
    Public FrameCount As Single
    ''' <summary>
    ''' Selects the drawing variant of AnimateClassClipEllipseBug; values 1 to 3 are handled.
    ''' </summary>
    Public iOption1 As Integer
    Public iOption2 As Integer

    '分割用
    Public ColumnCount As Integer
    Public RowCount As Integer

    Public Property Name As String
    Public Property Container As Control
    ''' <summary>
    ''' Weight between the two images, used as scale, clip size or alpha depending on the effect. It
    ''' is compared for exact equality with 1, so a caller must pass exactly 1.0 to get the frame
    ''' that shows only the current image.
    ''' </summary>
    Public Property Frame As Single

    ''' <summary>
    ''' Edited in place on each Animate. Its values reach drawing only through the next
    ''' ia.SetColorMatrix call, which is why every effect calls it after writing Matrix33 and before
    ''' drawing.
    ''' </summary>
    Public Property cm As Drawing.Imaging.ColorMatrix
    Public Property ia As Drawing.Imaging.ImageAttributes

    Public Property CurrentImage As Bitmap
    Public Property NextImage As Bitmap

    ''' <summary>
    ''' Top-left corner that centers CurrentImage in Container, set by Init through GetPos.
    ''' </summary>
    Public Property CurrentPos As Point
    Public Property NextPos As Point

    Public Property CurrentRect As Rectangle()

    Public Sub New(ByVal c As Control)
        Container = c
    End Sub

    Public Overridable Sub Init(ByRef CurrentImage As Bitmap, ByRef NextImage As Bitmap)

        Me.CurrentImage = CurrentImage
        Me.NextImage = NextImage

        ' A Nothing image leaves its position as it was, which is Point.Empty for a new instance.
        If Not IsNothing(Me.CurrentImage) Then
            CurrentPos = GetPos(Me.CurrentImage)
        End If

        If Not IsNothing(Me.NextImage) Then
            NextPos = GetPos(Me.NextImage)
        End If

        ' Releasing the previous attributes lets the same effect be initialized again for another
        ' image pair; the fresh ColorMatrix starts as the identity.
        If ia IsNot Nothing Then ia.Dispose()
        cm = New Drawing.Imaging.ColorMatrix()
        ia = New Imaging.ImageAttributes()


    End Sub

    ''' <summary>
    ''' Bitmaps handed to Init are not disposed here; the caller keeps them.
    ''' </summary>
    Public Overridable Sub Dispose()
        If ia IsNot Nothing Then ia.Dispose()

    End Sub

    ''' <summary>
    ''' Overrides call this first so that Me.Frame holds the value they read.
    ''' </summary>
    Public Overridable Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        Me.Frame = frame
    End Sub

    Private Function GetPos(ByRef bmp As Bitmap) As Point
        ' The Double half-difference is rounded by CInt to even, so a container 401 wide and a
        ' bitmap 200 wide give (401-200)/2 = 100.5 and x = 100. A bitmap larger than the container
        ' gets a negative offset.
        Dim x As Integer = CInt((Container.Width - bmp.Width) / 2)
        Dim y As Integer = CInt((Me.Container.Height - bmp.Height) / 2)
        Dim pos As New Point(x, y)

        Return pos

    End Function

End Class

''' <summary>
''' Draws the current image shrinking about the container center as Frame falls. It then draws the
''' next image, opaque and full size, clipped to an ellipse derived from a centered rectangle that
''' grows with 1 - Frame.
''' </summary>
Public Class AnimateClassClipEllipse
    Inherits AnimateBaseClass

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Me.Name = "Ellipse"
        Me.FrameCount = 0.02F
    End Sub

    Public Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        MyBase.Animate(e, frame)

        ' The alpha written here is replaced by 1 before SetColorMatrix, so both images are drawn
        ' opaque.
        cm.Matrix00 = 1.0F
        cm.Matrix11 = 1.0F
        cm.Matrix22 = 1.0F
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1.0F


        Dim pos As Point = Me.CurrentPos
        Dim frm As Single

        cm.Matrix33 = 1.0F
        ia.SetColorMatrix(cm)

        frm = Me.Frame
        ' The destination is the image scaled by Frame and centered on the container: a 400x300
        ' container, a 200x100 image and Frame 0.5 give (150, 125, 100, 50).
        e.Graphics.DrawImage(Me.CurrentImage,
                                  New Rectangle(CInt(Me.Container.Width / 2 - Me.CurrentImage.Width * Me.Frame / 2),
                                                CInt(Me.Container.Height / 2 - (Me.CurrentImage.Height / 2) * Me.Frame),
                                                CInt(Me.CurrentImage.Width * Me.Frame),
                                                CInt(Me.CurrentImage.Height * Me.Frame)),
                                  0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                  GraphicsUnit.Pixel, ia)

        ' Returning here also keeps the clip below from being built from a zero-sized rectangle.
        If Me.Frame = 1 Then Exit Sub

        pos = Me.NextPos

        cm.Matrix33 = 1.0F
        ia.SetColorMatrix(cm)

        frm = Me.Frame

        Dim gp As New Drawing2D.GraphicsPath
        Dim w As New Single

        Dim rec As Rectangle

        w = 2.0F
        ' NextImage's rectangle scaled by 1 - frm and centered: a 400x300 container, a 200x100
        ' image and frm 0 give (100, 100, 200, 100).
        rec = New Rectangle(CInt(Me.Container.Width / 2 - Me.NextImage.Width * (1.0F - frm) / 2),
                                                CInt(Me.Container.Height / 2 - (Me.NextImage.Height / 2) * (1.0F - frm)),
                                                CInt(Me.NextImage.Width * (1.0F - frm)),
                                                CInt(Me.NextImage.Height * (1.0F - frm)))


        ' The bounds move left by Width - X and widen by twice that, and likewise vertically; the
        ' rectangle traced above yields the ellipse (0, 100, 400, 100).
        gp.AddEllipse(New Rectangle(rec.X - (rec.Width - rec.X),
                                   rec.Y - (rec.Height - rec.Y),
                                  rec.Width + (rec.Width - rec.X) * 2,
                                  rec.Height + (rec.Height - rec.Y) * 2))

        Dim rg As New Region(gp)
        gp.Dispose()

        ' NextImage is painted at NextPos at full size but only inside this region; the clip
        ' remains set on e.Graphics after Animate returns.
        e.Graphics.Clip = rg
        rg.Dispose()

        e.Graphics.DrawImage(Me.NextImage,
                                  New Rectangle(pos.X, pos.Y, Me.NextImage.Width, Me.NextImage.Height),
                                  0, 0, Me.NextImage.Width, Me.NextImage.Height,
                                  GraphicsUnit.Pixel, ia)


    End Sub

End Class


''' <summary>
''' Ellipse-clip effect with three variants chosen by iOption1, each of which also sets Name. For
''' any other value, neither the current image nor an ellipse is drawn, and the clip is made from an
''' empty path.
''' </summary>
Public Class AnimateClassClipEllipseBug
    Inherits AnimateBaseClass

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Me.FrameCount = 0.02F
    End Sub

    Public Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        MyBase.Animate(e, frame)

        cm.Matrix00 = 1.0F
        cm.Matrix11 = 1.0F
        cm.Matrix22 = 1.0F
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1.0F


        Dim pos As Point
        Dim frm As Single

        pos = Me.CurrentPos
        frm = Me.Frame

        Select Case iOption1

            ' Draws the current image only at frame 1, where the scaling reduces to full size at
            ' the centered position.
            Case 1

                Me.Name = "EllipseBug1"

                cm.Matrix33 = 1.0F
                ia.SetColorMatrix(cm)

                If frm = 1.0! Then

                    e.Graphics.DrawImage(Me.CurrentImage,
                                                  New Rectangle(CInt(Me.Container.Width / 2 - Me.CurrentImage.Width * Me.Frame / 2),
                                                                CInt(Me.Container.Height / 2 - (Me.CurrentImage.Height / 2) * Me.Frame),
                                                                CInt(Me.CurrentImage.Width * Me.Frame),
                                                                CInt(Me.CurrentImage.Height * Me.Frame)),
                                                  0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                                  GraphicsUnit.Pixel, ia)

                End If


            ' ia is not updated before this draw, so it uses the matrix ia last received: none
            ' right after Init, or opaque alpha from an earlier call that reached the clip step.
            Case 2
                Me.Name = "EllipseBug2"
                e.Graphics.DrawImage(Me.CurrentImage,
                                          New Rectangle(pos.X, pos.Y, Me.CurrentImage.Width, Me.CurrentImage.Height),
                                          0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                          GraphicsUnit.Pixel, ia)


            ' Fades the current image in place with alpha equal to Frame.
            Case 3
                Me.Name = "EllipseBug3"
                cm.Matrix33 = Me.Frame
                ia.SetColorMatrix(cm)
                e.Graphics.DrawImage(Me.CurrentImage,
                                          New Rectangle(pos.X, pos.Y, Me.CurrentImage.Width, Me.CurrentImage.Height),
                                          0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                          GraphicsUnit.Pixel, ia)

        End Select


        If Me.Frame = 1 Then Exit Sub

        pos = Me.NextPos

        cm.Matrix33 = 1.0F
        ia.SetColorMatrix(cm)

        frm = Me.Frame

        Dim gp As New Drawing2D.GraphicsPath
        Dim w As New Single

        Dim rec As Rectangle

        w = 2.0F
        rec = New Rectangle(CInt(Me.Container.Width / 2 - Me.NextImage.Width * (1.0F - frm) / 2),
                                                CInt(Me.Container.Height / 2 - (Me.NextImage.Height / 2) * (1.0F - frm)),
                                                CInt(Me.NextImage.Width * (1.0F - frm)),
                                                CInt(Me.NextImage.Height * (1.0F - frm)))

        Select Case iOption1
            Case 1
                gp.AddEllipse(New Rectangle(rec.X - (rec.Width - rec.X),
                                       rec.Y - (rec.Height - rec.Y),
                                      rec.Width + (rec.Width - rec.X) * 2,
                                      rec.Height + (rec.Height - rec.Y) * 2))
            Case 2
                ' The widths grow by (Width + X) times 2 + (1 - frm); the rectangle (100, 100,
                ' 200, 100) at frm 0 gives the ellipse (0, 100, 1100, 700).
                gp.AddEllipse(New Rectangle(rec.X - (rec.Width - rec.X),
                                       rec.Y - (rec.Height - rec.Y),
                                      CInt(rec.Width + (rec.Width + rec.X) * (2 + (1.0F - frm))),
                                      CInt(rec.Height + (rec.Height + rec.Y) * (2 + (1.0F - frm)))))

            Case 3
                ' Offsets and growth are scaled by 1 - frm; the same rectangle at frm 0 gives (0,
                ' 100, 500, 300).
                gp.AddEllipse(New Rectangle(CInt(rec.X - (rec.Width - rec.X) * (1.0F - frm)),
                                       CInt(rec.Y - (rec.Height - rec.Y) * (1.0F - frm)),
                                      CInt(rec.Width + (rec.Width + rec.X) * (1.0F - frm)),
                                      CInt(rec.Height + (rec.Height + rec.Y) * (1.0F - frm))))
        End Select

        Dim rg As New Region(gp)
        gp.Dispose()

        e.Graphics.Clip = rg
        rg.Dispose()

        e.Graphics.DrawImage(Me.NextImage,
                                  New Rectangle(pos.X, pos.Y, Me.NextImage.Width, Me.NextImage.Height),
                                  0, 0, Me.NextImage.Width, Me.NextImage.Height,
                                  GraphicsUnit.Pixel, ia)


    End Sub

End Class
''' <summary>
''' Reveals the next image through a centered rectangular window that grows with 1 - Frame while the
''' current image shrinks toward the center.
''' </summary>
Public Class AnimateClassClipRect
    Inherits AnimateBaseClass

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Me.Name = "ClipRect"
        Me.FrameCount = 0.02F
    End Sub

    Public Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        MyBase.Animate(e, frame)


        cm.Matrix00 = 1.0F
        cm.Matrix11 = 1.0F
        cm.Matrix22 = 1.0F
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1.0F


        Dim pos As Point = Me.CurrentPos
        Dim frm As Single

        cm.Matrix33 = 1.0F
        ia.SetColorMatrix(cm)

        frm = Me.Frame

        e.Graphics.DrawImage(Me.CurrentImage,
                                  New Rectangle(CInt(Me.Container.Width / 2 - Me.CurrentImage.Width * Me.Frame / 2),
                                                CInt(Me.Container.Height / 2 - (Me.CurrentImage.Height / 2) * Me.Frame),
                                                CInt(Me.CurrentImage.Width * Me.Frame),
                                                CInt(Me.CurrentImage.Height * Me.Frame)),
                                  0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                  GraphicsUnit.Pixel, ia)

        If Me.Frame = 1 Then Exit Sub

        pos = Me.NextPos

        cm.Matrix33 = 1.0F
        ia.SetColorMatrix(cm)

        frm = Me.Frame

        Dim gp As New Drawing2D.GraphicsPath
        ' Window example: a 400x300 container, a 200x100 image and frm 0.25 give x 125, y 112.5
        ' rounded by CInt to 112, and size 150x75. NextImage at NextPos (100, 100) shows only its
        ' middle through this window.
        gp.AddRectangle(New Rectangle(CInt(Me.Container.Width / 2 - Me.NextImage.Width * (1.0F - frm) / 2),
                                                CInt(Me.Container.Height / 2 - (Me.NextImage.Height / 2) * (1.0F - frm)),
                                                CInt(Me.NextImage.Width * (1.0F - frm)),
                                                CInt(Me.NextImage.Height * (1.0F - frm))))

        Dim rg As New Region(gp)
        gp.Dispose()

        e.Graphics.Clip = rg
        rg.Dispose()

        e.Graphics.DrawImage(Me.NextImage,
                                  New Rectangle(pos.X, pos.Y, Me.NextImage.Width, Me.NextImage.Height),
                                  0, 0, Me.NextImage.Width, Me.NextImage.Height,
                                  GraphicsUnit.Pixel, ia)

    End Sub

End Class


''' <summary>
''' Cross-fade that draws both images at their centered positions with complementary alpha.
''' </summary>
Public Class AnimateClassFade
    Inherits AnimateBaseClass

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Me.Name = "Fade"
        Me.FrameCount = 0.02F
    End Sub

    Public Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        MyBase.Animate(e, frame)

        cm.Matrix00 = 1.0F
        cm.Matrix11 = 1.0F
        cm.Matrix22 = 1.0F
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1.0F


        Dim pos As Point = Me.CurrentPos

        ' Frame 0.3 draws the current image at alpha 0.3 and the next one over it at 0.7. There is
        ' no early exit, so at Frame 1 the next image is drawn with alpha 0.
        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)

        e.Graphics.DrawImage(Me.CurrentImage,
                                  New Rectangle(pos.X, pos.Y, Me.CurrentImage.Width, Me.CurrentImage.Height),
                                  0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                  GraphicsUnit.Pixel, ia)

        pos = Me.NextPos

        cm.Matrix33 = 1.0F - Me.Frame
        ia.SetColorMatrix(cm)

        e.Graphics.DrawImage(Me.NextImage,
                                  New Rectangle(pos.X, pos.Y, Me.NextImage.Width, Me.NextImage.Height),
                                  0, 0, Me.NextImage.Width, Me.NextImage.Height,
                                  GraphicsUnit.Pixel, ia)

    End Sub

End Class


''' <summary>
''' Shows the next image opaque with its color channels dimmed, brightening as Frame falls; the
''' current image appears only at Frame 1.
''' </summary>
Public Class AnimateClassHalfColor
    Inherits AnimateBaseClass

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Me.Name = "HalfColor"
        Me.FrameCount = 0.02F
    End Sub

    Public Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        MyBase.Animate(e, frame)

        ' Resetting the RGB diagonal is needed here because the previous call left dimming factors
        ' in Matrix00 to Matrix22.
        cm.Matrix00 = 1.0F
        cm.Matrix11 = 1.0F
        cm.Matrix22 = 1.0F
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1.0F


        Dim pos As Point = Me.CurrentPos

        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)

        If Frame = 1.0! Then

            e.Graphics.DrawImage(Me.CurrentImage,
                                 New Rectangle(pos.X, pos.Y, Me.CurrentImage.Width, Me.CurrentImage.Height),
                                 0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                 GraphicsUnit.Pixel, ia)
        End If

        If Me.Frame = 1 Then Exit Sub

        pos = Me.NextPos

        ' The channel scale is min(1, 0.3 + (1 - Frame)): Frame 0.9 gives 0.4, Frame 0.7 gives
        ' 0.6, and from Frame 0.3 down the image is at full color.
        cm.Matrix00 = CSng(System.Math.Min(1, 0.3 + (1.0F - Me.Frame)))
        cm.Matrix11 = CSng(System.Math.Min(1, 0.3 + (1.0F - Me.Frame)))
        cm.Matrix22 = CSng(System.Math.Min(1, 0.3 + (1.0F - Me.Frame)))
        cm.Matrix33 = 1.0F
        ia.SetColorMatrix(cm)


        e.Graphics.DrawImage(Me.NextImage,
                                  New Rectangle(pos.X, pos.Y, Me.NextImage.Width, Me.NextImage.Height),
                                  0, 0, Me.NextImage.Width, Me.NextImage.Height,
                                  GraphicsUnit.Pixel, ia)

    End Sub

End Class

Public Class AnimateClassMozaic
    Inherits AnimateBaseClass

    ''' <summary>
    ''' Lists(i) and Images(i) describe the same mosaic step, and the index goes with cell size.
    ''' </summary>
    Private Lists As List(Of Rectangle())
    Private Images As List(Of Bitmap)
    ''' <summary>
    ''' Steps remaining; Init sets it to the number of steps and Animate counts it down.
    ''' </summary>
    Private ListIndex As Integer

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Me.Name = "Mozaic"
        Me.FrameCount = 0.025F
    End Sub

    ''' <summary>
    ''' Prepares the mosaics of NextImage, one per step, with th workers: fine cells at index 0,
    ''' coarser ones above, so Animate shows them from coarse to fine.
    ''' </summary>
    Public Overrides Sub Init(ByRef CurrentImage As Bitmap, ByRef NextImage As Bitmap)
        MyBase.Init(CurrentImage, NextImage)

        Lists = New List(Of Rectangle())
        Images = New List(Of Bitmap)
        Dim workers As New List(Of th)
        Dim cell As Integer
        For i As Integer = 0 To 9
            ' The cell side grows with i but stays at least 2: an 800x600 image gives 20 px cells
            ' at i 0 and 200 px cells at i 9, while a 30x20 image gives 2 and 7.
            cell = Math.Max(2, Math.Max(NextImage.Width, NextImage.Height) * (i + 1) \ 40)
            Dim rects As New List(Of Rectangle)
            ' Cells start on a grid from the top-left, and the last row and column may run past
            ' the image edge; for example, cells of 140 on a height of 600 have a last row
            ' starting at 560.
            For y As Integer = 0 To NextImage.Height - 1 Step cell
                For x As Integer = 0 To NextImage.Width - 1 Step cell
                    rects.Add(New Rectangle(x, y, cell, cell))
                Next
            Next
            Lists.Add(rects.ToArray)
            Images.Add(New Bitmap(NextImage.Width, NextImage.Height))
            ' Each worker gets its own destination bitmap and rectangle array, so the step threads
            ' never write to a shared bitmap.
            workers.Add(New th(Me, NextImage, Images(i), Lists(i), ia))
            workers(i).Start()
        Next
        ' Init blocks, polling every millisecond, until each worker sets Complete, so Animate
        ' never sees a half-drawn step.
        For Each w As th In workers
            Do Until w.Complete
                Threading.Thread.Sleep(1)
            Loop
        Next
        ListIndex = Lists.Count
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()

        For Each bmp As Bitmap In Images
            If bmp IsNot Nothing Then bmp.Dispose()
        Next
    End Sub

    Public Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        MyBase.Animate(e, frame)

        cm.Matrix00 = 1.0F
        cm.Matrix11 = 1.0F
        cm.Matrix22 = 1.0F
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1.0F

        Dim pos As Point = Me.CurrentPos

        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)

        Dim frm As Single = Me.Frame
        Dim i As Integer
        Dim rect As Rectangle

        If Frame = 1.0! Then
            e.Graphics.DrawImage(Me.CurrentImage,
                                 New Rectangle(pos.X, pos.Y, Me.CurrentImage.Width, Me.CurrentImage.Height),
                                 0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height,
                                 GraphicsUnit.Pixel, ia)
        End If

        If Me.Frame = 1 Then Exit Sub

        ' Counting is by call, not by Frame value: each call with Frame other than 1 steps once,
        ' so a repaint at an unchanged frame also advances. With ten steps, the first such call
        ' shows Images(9); from the eleventh call on, ListIndex is negative and the plain
        ' NextImage is drawn. Only Init resets it.
        ListIndex -= 1

        pos = Me.NextPos

        cm.Matrix33 = 1.0F
        ia.SetColorMatrix(cm)
        If ListIndex < 0 Then

            e.Graphics.DrawImage(Me.NextImage,
                                      New Rectangle(pos.X, pos.Y, Me.NextImage.Width, Me.NextImage.Height),
                                      0, 0, Me.NextImage.Width, Me.NextImage.Height,
                                      GraphicsUnit.Pixel, ia)

        Else

            If Not IsNothing(Images(ListIndex)) Then

                e.Graphics.DrawImage(Images(ListIndex),
                                          New Rectangle(pos.X, pos.Y, Images(ListIndex).Width, Images(ListIndex).Height),
                                          0, 0, Images(ListIndex).Width, Images(ListIndex).Height,
                                          GraphicsUnit.Pixel, ia)


            Else
                ' Each cell is filled with one source pixel stretched over the whole cell. The
                ' pixel comes from the cell's left column and its bottom row of NextImage.
                For i = 0 To UBound(Lists(ListIndex))
                    With Lists(ListIndex)(i)
                        rect = New Rectangle(pos.X + .X, pos.Y + .Y, .Width, .Height)

                        e.Graphics.DrawImage(Me.NextImage,
                                          rect,
                                          .X, .Y + .Height - 1, 1, 1,
                                          GraphicsUnit.Pixel, ia)
                    End With
                Next

            End If

        End If

    End Sub

End Class
''' <summary>
''' Worker that renders one mosaic step into DstImage on its own thread, sampling one pixel per
''' rectangle from a private copy of the source. The owner polls Complete to learn when it is done.
''' </summary>
Public Class th
    Private base As AnimateClassMozaic
    Private SrcImage As Bitmap
    Public DstImage As Bitmap
    Private rect As Rectangle()
    Private ia As System.Drawing.Imaging.ImageAttributes
    Public Complete As Boolean
    Private t As System.Threading.Thread

    Public Sub New(ByRef owner As AnimateClassMozaic, ByVal Src As Bitmap, ByVal Dst As Bitmap, ByVal rects As Rectangle(), ByVal attr As System.Drawing.Imaging.ImageAttributes)

        base = owner
        ' Copies Src on the calling thread so the worker reads its own bitmap instead of the
        ' NextImage shared by all workers.
        SrcImage = New Bitmap(Src.Width, Src.Height)
        Using g As Graphics = Graphics.FromImage(SrcImage)
            g.DrawImage(Src, 0, 0, Src.Width, Src.Height)
        End Using
        DstImage = Dst
        rect = rects
        ia = attr

        Complete = False

    End Sub


    Public Sub Start()

        t = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf ImageDraw))
        t.Start()

    End Sub

    Private Sub ImageDraw()
        Dim i As Integer
        Dim g As Graphics

        ' All workers of one owner lock the same object, so their drawing runs one at a time, in
        ' whatever order the threads get the lock.
        SyncLock base

            g = Graphics.FromImage(DstImage)

            Using g
                For i = 0 To UBound(rect)
                    Dim ri As Integer = i

                    ' Uses the same pixel sampling as the fallback loop in
                    ' AnimateClassMozaic.Animate, here without image attributes.
                    g.DrawImage(SrcImage,
                            rect(i),
                            rect(ri).X, rect(ri).Y + rect(ri).Height - 1, 1, 1,
                            GraphicsUnit.Pixel)

                Next
            End Using
            ' The copy is freed after drawing, so a th instance can run Start only once.
            SrcImage.Dispose()
        End SyncLock

        ' Set after the lock is released; the polling loop in AnimateClassMozaic.Init waits on it.
        Complete = True
    End Sub
End Class

''' <summary>
''' Squeezes the current image into a band at its bottom edge that shrinks with Frame, fading it by
''' the same amount. It then draws the next image over it with alpha 1 - Frame.
''' </summary>
Public Class AnimateClassPageSwipeBottom
    Inherits AnimateBaseClass

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Me.Name = "PageSwipeBottom"
        Me.FrameCount = 0.047F
    End Sub

    Public Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal frame As Single)
        MyBase.Animate(e, frame)

        cm.Matrix00 = 1.0F
        cm.Matrix11 = 1.0F
        cm.Matrix22 = 1.0F
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1.0F


        Dim pos As Point = Me.CurrentPos

        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)

        Dim frm As Single = Me.Frame

        ' The points are the upper-left, upper-right and lower-left corners of the target
        ' parallelogram. With pos.Y 100, height 100 and Frame 0.25, the top edge sits at 175 and
        ' the bottom at 200, giving a band 25 pixels tall across the full width.
        Dim parray As Point() =
            {
                New Point(pos.X, CInt(pos.Y + Me.CurrentImage.Height * (1.0F - frm))),
                New Point(pos.X + Me.CurrentImage.Width, CInt(pos.Y + Me.CurrentImage.Height * (1.0F - frm))),
                New Point(pos.X, pos.Y + Me.CurrentImage.Height)
            }

        e.Graphics.DrawImage(Me.CurrentImage, parray, New Rectangle(0, 0, Me.CurrentImage.Width, Me.CurrentImage.Height), GraphicsUnit.Pixel, ia)

        If Me.Frame = 1 Then Exit Sub

        pos = Me.NextPos

        ' Drawn after the current image, so at Frame 0.25 the next image covers it at alpha 0.75.
        cm.Matrix33 = 1.0F - Me.Frame
        ia.SetColorMatrix(cm)

        e.Graphics.DrawImage(Me.NextImage, New Rectangle(pos.X, pos.Y, Me.NextImage.Width, Me.NextImage.Height), 0, 0, Me.NextImage.Width, Me.NextImage.Height, GraphicsUnit.Pixel, ia)
    End Sub

End Class
