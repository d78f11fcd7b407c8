' Defines page-swipe and swipe transitions, each of which paints one frame from the current image,
' the next image and Frame. Every Animate first draws the current image with its alpha scaled by
' Frame. Then, unless Frame is 1, it draws the next image on top with alpha 1 - Frame, and both
' passes go through the shared ColorMatrix cm and ImageAttributes ia. The page-swipe classes
' squeeze the current image toward one edge by drawing it into a three-point parallelogram, and
' the WithNext variants squeeze the next image into the strip that is left over. AnimateClassSwipe
' instead scales both images toward or away from one of nine anchor points, chosen by iOption1 and
' iOption2.
#Region "Import"

Imports System.Drawing
Imports System.Drawing.Imaging

#End Region

#Region "Page Swipe Left"

''' <summary>
''' Squeezes the current image against its left edge while the full-size next image fades in over
''' it.
''' </summary>
Public Class AnimateClassPageSwipeLeft
    Inherits AnimateBaseClass


    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Name = "PageSwipeLeft"
        FrameCount = 0.047
    End Sub

    Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal newFrame As Single)
        MyBase.Animate(e, newFrame)

        ' Only the diagonal is set. Matrix33 scales each pixel's alpha, and the other entries
        ' leave the colours as they are. All of them are reset on every call because the
        ' next-image pass changes Matrix33 in the shared matrix.
        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1

        ' -------------------------------------------

        Dim parallelogram() As Point
        Dim pt As Point
        Dim rectf As Rectangle

        pt = Me.CurrentPos
        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)
        Dim TmpFrame As Single = Me.Frame

        ReDim parallelogram(2)

        ' With three points, DrawImage maps the source's upper-left, upper-right and lower-left
        ' corners onto them. This shape is therefore an upright rectangle at CurrentPos with full
        ' height and width Width * Frame. For width 400 and Frame 0.25, the image is drawn 100
        ' pixels wide.
        parallelogram(0) = New Point(pt.X, pt.Y)
        parallelogram(1) = New Point(pt.X + CurrentImage.Width * TmpFrame, pt.Y)
        parallelogram(2) = New Point(pt.X, pt.Y + CurrentImage.Height)


        ' The source rectangle is the whole image, so the squeeze scales the picture rather than
        ' cropping it.
        e.Graphics.DrawImage(CurrentImage, parallelogram, New Rectangle(0, 0, _
                                                      CurrentImage.Width, _
                                                      CurrentImage.Height), _
                                                      GraphicsUnit.Pixel, ia)

        ' At Frame 1 the next image would be fully transparent, so this pass is skipped.
        If Frame = 1 Then Exit Sub

        pt = Me.NextPos
        cm.Matrix33 = 1 - Frame
        ia.SetColorMatrix(cm)

        ' The next image covers the whole area, so the squeezed current image shows through it
        ' only as far as alpha 1 - Frame leaves the next image transparent.
        rectf = New Rectangle(pt.X, pt.Y, _
                              NextImage.Width, _
                              NextImage.Height)

        e.Graphics.DrawImage(NextImage, rectf, 0, 0, _
                            NextImage.Width, _
                            NextImage.Height, GraphicsUnit.Pixel, ia)


    End Sub

End Class

#End Region

#Region "Page Swipe Left with Next"

''' <summary>
''' Same as PageSwipeLeft, except that the next image is squeezed into the strip to the right of the
''' current image instead of covering the whole area.
''' </summary>
Public Class AnimateClassPageSwipeLeftWithNext
    Inherits AnimateBaseClass


    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Name = "PageSwipeLeftWithNext"
        FrameCount = 0.047
    End Sub

    Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal newFrame As Single)
        MyBase.Animate(e, newFrame)

        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1

        ' -------------------------------------------

        Dim parallelogram() As Point
        Dim pt As Point

        pt = Me.CurrentPos
        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)
        Dim TmpFrame As Single = Me.Frame

        ReDim parallelogram(2)

        parallelogram(0) = New Point(pt.X, pt.Y)
        parallelogram(1) = New Point(pt.X + CurrentImage.Width * TmpFrame, pt.Y)
        parallelogram(2) = New Point(pt.X, pt.Y + CurrentImage.Height)


        e.Graphics.DrawImage(CurrentImage, parallelogram, New Rectangle(0, 0, _
                                                                        CurrentImage.Width, _
                                                                        CurrentImage.Height), _
                                                                        GraphicsUnit.Pixel, ia)


        If Frame = 1 Then Exit Sub

        pt = Me.NextPos
        cm.Matrix33 = 1 - Frame
        ia.SetColorMatrix(cm)

        ReDim parallelogram(2)

        ' The next image spans from Width * Frame to Width. If both images share width and
        ' position, the two strips meet without overlap. For width 400 and Frame 0.25, the current
        ' image covers offsets 0 to 100 and the next image covers 100 to 400.
        parallelogram(0) = New Point(pt.X + NextImage.Width * TmpFrame, pt.Y)
        parallelogram(1) = New Point(pt.X + NextImage.Width, pt.Y)
        parallelogram(2) = New Point(pt.X + NextImage.Width * TmpFrame, pt.Y + NextImage.Height)

        ' As with the current image, the whole source is scaled into the strip and nothing is
        ' cropped.
        e.Graphics.DrawImage(NextImage, parallelogram, New Rectangle(0, 0, _
                                                                      NextImage.Width, _
                                                                      NextImage.Height), _
                                                                      GraphicsUnit.Pixel, ia)


    End Sub

End Class

#End Region

#Region "Page Swipe Right"

''' <summary>
''' The mirror of PageSwipeLeft: the current image is squeezed against its right edge while the
''' full-size next image fades in over it.
''' </summary>
Public Class AnimateClassPageSwipeRight
    Inherits AnimateBaseClass


    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Name = "PageSwipeRight"
        FrameCount = 0.047
    End Sub

    Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal newFrame As Single)
        MyBase.Animate(e, newFrame)

        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1

        ' -------------------------------------------

        Dim parallelogram() As Point
        Dim pt As Point

        pt = Me.CurrentPos
        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)
        Dim TmpFrame As Single = Me.Frame

        ReDim parallelogram(2)

        ' The left edge sits at Width * (1 - Frame) and the right edge stays at Width, so the
        ' drawn width is Width * Frame. For width 400 and Frame 0.25, the image spans offsets 300
        ' to 400.
        parallelogram(0) = New Point(pt.X + CurrentImage.Width * (1 - TmpFrame), pt.Y)
        parallelogram(1) = New Point(pt.X + CurrentImage.Width, pt.Y)
        parallelogram(2) = New Point(pt.X + CurrentImage.Width * (1 - TmpFrame), pt.Y + CurrentImage.Height)


        e.Graphics.DrawImage(CurrentImage, parallelogram, New Rectangle(0, 0, _
                                                      CurrentImage.Width, _
                                                      CurrentImage.Height), _
                                                      GraphicsUnit.Pixel, ia)

        If Frame = 1 Then Exit Sub

        pt = Me.NextPos
        cm.Matrix33 = 1 - Frame
        ia.SetColorMatrix(cm)

        Dim rectf As New Rectangle(pt.X, pt.Y, _
                                  NextImage.Width, _
                                  NextImage.Height)

        e.Graphics.DrawImage(NextImage, rectf, 0, 0, _
                              NextImage.Width, _
                              NextImage.Height, GraphicsUnit.Pixel, ia)

    End Sub

End Class

#End Region

#Region "Page Swipe Right with Next"

''' <summary>
''' Squeezes the current image against its right edge and draws the next image in the strip left
''' free on its left.
''' </summary>
Public Class AnimateClassPageSwipeRightWithNext
    Inherits AnimateBaseClass


    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Name = "PageSwipeRightWithNext"
        FrameCount = 0.047
    End Sub

    Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal newFrame As Single)
        MyBase.Animate(e, newFrame)

        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1

        ' -------------------------------------------

        Dim parallelogram() As Point
        Dim pt As Point

        pt = Me.CurrentPos
        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)
        Dim TmpFrame As Single = Me.Frame

        ReDim parallelogram(2)

        parallelogram(0) = New Point(pt.X + CurrentImage.Width * (1 - TmpFrame), pt.Y)
        parallelogram(1) = New Point(pt.X + CurrentImage.Width, pt.Y)
        parallelogram(2) = New Point(pt.X + CurrentImage.Width * (1 - TmpFrame), pt.Y + CurrentImage.Height)


        e.Graphics.DrawImage(CurrentImage, parallelogram, New Rectangle(0, 0, _
                                                                        CurrentImage.Width, _
                                                                        CurrentImage.Height), _
                                                                        GraphicsUnit.Pixel, ia)


        If Frame = 1 Then Exit Sub

        pt = Me.NextPos
        cm.Matrix33 = 1 - Frame
        ia.SetColorMatrix(cm)
        ' TmpFrame now holds 1 - Frame, so the next image's width is exactly the space the current
        ' image leaves free. At Frame 0.25 and width 400 that width is 300 pixels, ending where
        ' the current image begins.
        TmpFrame = 1 - Me.Frame

        ReDim parallelogram(2)

        parallelogram(0) = New Point(pt.X, pt.Y)
        parallelogram(1) = New Point(pt.X + NextImage.Width * TmpFrame, pt.Y)
        parallelogram(2) = New Point(pt.X, pt.Y + NextImage.Height)

        e.Graphics.DrawImage(NextImage, parallelogram, New Rectangle(0, 0, _
                                                                      NextImage.Width, _
                                                                      NextImage.Height), _
                                                                      GraphicsUnit.Pixel, ia)


    End Sub

End Class

#End Region

#Region "Page Swipe Bottom with Next"

''' <summary>
''' The current image collapses toward its bottom edge while the next image fills the strip above
''' it.
''' </summary>
Public Class AnimateClassPageSwipeBottomWithNext
    Inherits AnimateBaseClass


    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Name = "PageSwipeBottomWithNext"
        FrameCount = 0.047
    End Sub

    Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal newFrame As Single)
        MyBase.Animate(e, newFrame)

        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1

        ' -------------------------------------------

        Dim parallelogram() As Point
        Dim pt As Point

        pt = Me.CurrentPos
        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)
        Dim TmpFrame As Single = Me.Frame

        ReDim parallelogram(2)

        ' The top edge sits at Height * (1 - Frame) and the bottom stays at Height, so the current
        ' image keeps height Height * Frame along the bottom. For height 300 and Frame 0.25, it
        ' covers offsets 225 to 300.
        parallelogram(0) = New Point(pt.X, pt.Y + CurrentImage.Height * (1 - TmpFrame))
        parallelogram(1) = New Point(pt.X + CurrentImage.Width, pt.Y + CurrentImage.Height * (1 - TmpFrame))
        parallelogram(2) = New Point(pt.X, pt.Y + CurrentImage.Height)


        e.Graphics.DrawImage(CurrentImage, parallelogram, New Rectangle(0, 0, _
                                                      CurrentImage.Width, _
                                                      CurrentImage.Height), _
                                                      GraphicsUnit.Pixel, ia)

        If Frame = 1 Then Exit Sub

        pt = Me.NextPos
        cm.Matrix33 = 1 - Frame
        ia.SetColorMatrix(cm)

        ReDim parallelogram(2)

        parallelogram(0) = New Point(pt.X, pt.Y)
        parallelogram(1) = New Point(pt.X + NextImage.Width, pt.Y)
        ' TmpFrame still equals Frame here, so the next image's height is Height * (1 - Frame). In
        ' the same example that is 225, ending where the current image starts.
        parallelogram(2) = New Point(pt.X, pt.Y + NextImage.Height * (1 - TmpFrame))

        e.Graphics.DrawImage(NextImage, parallelogram, New Rectangle(0, 0, _
                                                                      NextImage.Width, _
                                                                      NextImage.Height), _
                                                                      GraphicsUnit.Pixel, ia)


    End Sub

End Class

#End Region

#Region "Swipe"
''' <summary>
''' Shrinks the current image toward one of nine anchor points and grows the next image out of
''' another one, with both sizes scaled by Frame. iOption1 chooses the outgoing anchor and iOption2
''' the incoming one.
''' </summary>
Public Class AnimateClassSwipe
    Inherits AnimateBaseClass

    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        FrameCount = 0.02
    End Sub

    ''' <summary>
    ''' Name is built only here, from the options in force when Init runs. If iOption1 is outside 1
    ''' to 9, no case assigns Name, so "To" and the second part are appended to whatever Name
    ''' already held. If iOption2 is outside 1 to 9, Name ends in "To".
    ''' </summary>
    Overrides Sub Init(ByRef CurrentImage As System.Drawing.Bitmap, ByRef NextImage As System.Drawing.Bitmap)
        MyBase.Init(CurrentImage, NextImage)
        ' The option values form a three by three grid. Values 1 to 3 are the left column, 4 to 6
        ' the centre column and 7 to 9 the right column, each listed top, middle, bottom. Animate
        ' uses the same layout for its anchors.
        Select Case Me.iOption1
            Case 1
                Name = "SwipeLeftUpOut"
            Case 2
                Name = "SwipeLeftOut"
            Case 3
                Name = "SwipeLeftDownOut"
            Case 4
                Name = "SwipeTopOut"
            Case 5
                Name = "SwipeCenterOut"
            Case 6
                Name = "SwipeBottomOut"
            Case 7
                Name = "SwipeRightUpOut"
            Case 8
                Name = "SwipeRightOut"
            Case 9
                Name = "SwipeRightDownOut"
        End Select

        ' The out part and in part are joined here. For example, options 2 and 8 give
        ' "SwipeLeftOutToLeftRightIn".
        Name = Name & "To"

        Select Case Me.iOption2
            Case 1
                Name = Name & "LeftUpIn"
            Case 2
                Name = Name & "LeftIn"
            Case 3
                Name = Name & "LeftDownIn"
            Case 4
                Name = Name & "LeftTopIn"
            Case 5
                Name = Name & "LeftCenterIn"
            Case 6
                Name = Name & "LeftBottomIn"
            Case 7
                Name = Name & "LeftRightUpIn"
            Case 8
                Name = Name & "LeftRightIn"
            Case 9
                Name = Name & "LeftRightDownIn"
        End Select
    End Sub

    Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal newFrame As Single)
        MyBase.Animate(e, newFrame)

        cm.Matrix00 = 1
        cm.Matrix11 = 1
        cm.Matrix22 = 1
        cm.Matrix33 = Me.Frame
        cm.Matrix44 = 1

        ' -------------------------------------------

        Dim pt As Point
        Dim rectf As Rectangle

        pt = Me.CurrentPos
        cm.Matrix33 = Me.Frame
        ia.SetColorMatrix(cm)

        Dim TmpFrame As Single = Me.Frame

        ' Each case draws the current image at Frame times its size and moves its top-left corner
        ' toward the chosen anchor, where it has zero size at Frame 0. Cases that centre on an
        ' axis place the image by the container's midpoint rather than by pt, so on that axis they
        ' match CurrentPos only when the image is centred. The Single results are rounded to
        ' Integer when the Rectangle is built. Values outside 1 to 9 draw nothing.
        Select Case iOption1
            ' Multiplying pt by Frame slides the corner to the container's origin. For pt (200,
            ' 150) and Frame 0.5, the corner sits at (100, 75) and the image is at half size.
            Case 1
                e.Graphics.DrawImage(CurrentImage, _
                                     New Rectangle(pt.X * Frame, _
                                                   pt.Y * Frame, _
                                                   CurrentImage.Width * Frame, _
                                                   CurrentImage.Height * Frame), _
                                     0, _
                                     0, _
                                     CurrentImage.Width, _
                                     CurrentImage.Height, _
                                     GraphicsUnit.Pixel, _
                                     ia)
            Case 2
                e.Graphics.DrawImage(CurrentImage, _
                                     New Rectangle(pt.X - pt.X * (1 - TmpFrame), _
                                                   (Container.Height - CurrentImage.Height * TmpFrame) / 2, _
                                                   CurrentImage.Width * TmpFrame, _
                                                   CurrentImage.Height * TmpFrame), _
                                     0, _
                                     0, _
                                     CurrentImage.Width, _
                                     CurrentImage.Height, _
                                     GraphicsUnit.Pixel, _
                                     ia)
            ' Y runs from pt.Y at Frame 1 to Container.Height at Frame 0, so at Frame 0 the image
            ' reaches the bottom edge with zero size.
            Case 3
                e.Graphics.DrawImage(CurrentImage, _
                                     New Rectangle(pt.X * Frame, _
                                                   pt.Y + (Container.Height - pt.Y) * (1 - Frame), _
                                                   CurrentImage.Width * Frame, _
                                                   CurrentImage.Height * Frame), _
                                     0, _
                                     0, _
                                     CurrentImage.Width, _
                                     CurrentImage.Height, _
                                     GraphicsUnit.Pixel, _
                                     ia)
            ' X keeps the image centred horizontally. For container width 800, image width 400 and
            ' Frame 0.5, X is 400 - 100 = 300.
            Case 4
                e.Graphics.DrawImage(CurrentImage, _
                                    New Rectangle((Container.Width / 2) - CurrentImage.Width * Frame / 2, _
                                                  pt.Y * Frame, _
                                                  CurrentImage.Width * Frame, _
                                                  CurrentImage.Height * Frame), _
                                    0, _
                                    0, _
                                    CurrentImage.Width, _
                                    CurrentImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            Case 5
                e.Graphics.DrawImage(CurrentImage, _
                                    New Rectangle((Container.Width / 2) - CurrentImage.Width * Frame / 2, _
                                                  (Container.Height / 2) - ((CurrentImage.Height / 2) * Frame), _
                                                  CurrentImage.Width * Frame, _
                                                  CurrentImage.Height * Frame), _
                                    0, _
                                    0, _
                                    CurrentImage.Width, _
                                    CurrentImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            ' Y reaches the bottom edge at Frame 0. At Frame 1 it equals pt.Y only when the image
            ' is vertically centred in the container.
            Case 6
                e.Graphics.DrawImage(CurrentImage, _
                                    New Rectangle((Container.Width / 2) - CurrentImage.Width * Frame / 2, _
                                                  Container.Height - (pt.Y + CurrentImage.Height) * Frame, _
                                                  CurrentImage.Width * Frame, _
                                                  CurrentImage.Height * Frame), _
                                    0, _
                                    0, _
                                    CurrentImage.Width, _
                                    CurrentImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            ' Cases 7 to 9 move X from pt.X at Frame 1 to Container.Width, the right edge, at
            ' Frame 0. For container width 800, pt.X 200 and Frame 0.5, X is 200 + 600 * 0.5 =
            ' 500.
            Case 7
                e.Graphics.DrawImage(CurrentImage, _
                                    New Rectangle(pt.X + (Container.Width - pt.X) * (1 - TmpFrame), _
                                                  pt.Y * TmpFrame, _
                                                  CurrentImage.Width * TmpFrame, _
                                                  CurrentImage.Height * TmpFrame), _
                                    0, _
                                    0, _
                                    CurrentImage.Width, _
                                    CurrentImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            Case 8
                e.Graphics.DrawImage(CurrentImage, _
                                    New Rectangle(pt.X + (Container.Width - pt.X) * (1 - TmpFrame), _
                                                  (Container.Height - CurrentImage.Height * TmpFrame) / 2, _
                                                  CurrentImage.Width * TmpFrame, _
                                                  CurrentImage.Height * TmpFrame), _
                                    0, _
                                    0, _
                                    CurrentImage.Width, _
                                    CurrentImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            ' Both axes head for the bottom-right corner. With an 800 by 600 container, pt (200,
            ' 150), a 400 by 300 image and Frame 0.5, the rectangle is 200 by 150 at (500, 375).
            Case 9
                e.Graphics.DrawImage(CurrentImage, _
                                    New Rectangle(pt.X + (Container.Width - pt.X) * (1 - TmpFrame), _
                                                  pt.Y + (Container.Height - pt.Y) * (1 - TmpFrame), _
                                                  CurrentImage.Width * TmpFrame, _
                                                  CurrentImage.Height * TmpFrame), _
                                    0, _
                                    0, _
                                    CurrentImage.Width, _
                                    CurrentImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
        End Select

        ' At Frame 1 the next image would be fully transparent and zero in size, so the second
        ' pass is skipped.
        If Frame = 1 Then Exit Sub

        pt = Me.NextPos
        cm.Matrix33 = 1 - Frame
        ia.SetColorMatrix(cm)

        ' Below, 1 - TmpFrame is the incoming image's scale: zero at Frame 1 and full size at
        ' Frame 0.
        TmpFrame = Me.Frame

        ' The cases mirror the outgoing ones: the next image's size is its full size times 1 -
        ' Frame. In cases 1 to 6, 8 and 9, the corner starts on the chosen anchor or axis at Frame
        ' 1 and moves away from it as Frame falls. Values outside 1 to 9 draw nothing.
        Select Case iOption2
            ' For pt (200, 150) and Frame 0.75, a quarter-size image is placed at (50, 37.5), and
            ' the 37.5 becomes 38 after rounding.
            Case 1
                e.Graphics.DrawImage(NextImage, _
                                     New Rectangle(pt.X * (1 - TmpFrame), _
                                                   pt.Y * (1 - TmpFrame), _
                                                   NextImage.Width * (1 - TmpFrame), _
                                                   NextImage.Height * (1 - TmpFrame)), _
                                     0, _
                                     0, _
                                     NextImage.Width, _
                                     NextImage.Height, _
                                     GraphicsUnit.Pixel, _
                                     ia)
            Case 2
                e.Graphics.DrawImage(NextImage, _
                                     New Rectangle(pt.X * (1 - TmpFrame), _
                                                   (Container.Height - NextImage.Height * (1 - TmpFrame)) / 2, _
                                                   NextImage.Width * (1 - TmpFrame), _
                                                   NextImage.Height * (1 - TmpFrame)), _
                                     0, _
                                     0, _
                                     NextImage.Width, _
                                     NextImage.Height, _
                                     GraphicsUnit.Pixel, _
                                     ia)
            ' Y runs from Container.Height at Frame 1 to Container.Height - pt.Y - Height at Frame
            ' 0. That end value equals pt.Y only when the image is vertically centred. Case 6 uses
            ' the same Y with X centred.
            Case 3
                e.Graphics.DrawImage(NextImage, _
                                    New Rectangle(pt.X * (1 - TmpFrame), _
                                                  Container.Height - (pt.Y + NextImage.Height) * (1 - TmpFrame), _
                                                  NextImage.Width * (1 - TmpFrame), _
                                                  NextImage.Height * (1 - TmpFrame)), _
                                    0, _
                                    0, _
                                    NextImage.Width, _
                                    NextImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            Case 4
                e.Graphics.DrawImage(NextImage, _
                                    New Rectangle((Container.Width / 2) - (NextImage.Width * (1 - TmpFrame)) / 2, _
                                                  pt.Y * (1 - TmpFrame), _
                                                  NextImage.Width * (1 - TmpFrame), _
                                                  NextImage.Height * (1 - TmpFrame)), _
                                    0, _
                                    0, _
                                    NextImage.Width, _
                                    NextImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            Case 5
                e.Graphics.DrawImage(NextImage, _
                                    New Rectangle((Container.Width / 2) - (NextImage.Width * (1 - TmpFrame)) / 2, _
                                                  (Container.Height / 2) - ((NextImage.Height / 2) * (1 - TmpFrame)), _
                                                  NextImage.Width * (1 - TmpFrame), _
                                                  NextImage.Height * (1 - TmpFrame)), _
                                    0, _
                                    0, _
                                    NextImage.Width, _
                                    NextImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            Case 6
                e.Graphics.DrawImage(NextImage, _
                                    New Rectangle((Container.Width / 2) - (NextImage.Width * (1 - TmpFrame)) / 2, _
                                                  Container.Height - (pt.Y + NextImage.Height) * (1 - TmpFrame), _
                                                  NextImage.Width * (1 - TmpFrame), _
                                                  NextImage.Height * (1 - TmpFrame)), _
                                    0, _
                                    0, _
                                    NextImage.Width, _
                                    NextImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            ' X runs from Container.Width at Frame 1 back to pt.X at Frame 0. For container width
            ' 800, pt.X 200 and Frame 0.75, X is 200 + 600 * 0.75 = 650.
            Case 7
                e.Graphics.DrawImage(NextImage, _
                                    New Rectangle(pt.X + (Container.Width - pt.X) * TmpFrame, _
                                                  pt.Y * TmpFrame, _
                                                  NextImage.Width * (1 - TmpFrame), _
                                                  NextImage.Height * (1 - TmpFrame)), _
                                    0, _
                                    0, _
                                    NextImage.Width, _
                                    NextImage.Height, _
                                    GraphicsUnit.Pixel, _
                                    ia)
            Case 8
                e.Graphics.DrawImage(NextImage, _
                                     New Rectangle(pt.X + (Container.Width - pt.X) * TmpFrame, _
                                                   (Container.Height - NextImage.Height * (1 - TmpFrame)) / 2, _
                                                   NextImage.Width * (1 - TmpFrame), _
                                                   NextImage.Height * (1 - TmpFrame)), _
                                     0, _
                                     0, _
                                     NextImage.Width, _
                                     NextImage.Height, _
                                     GraphicsUnit.Pixel, _
                                     ia)
            ' Both axes start at the container's bottom-right corner and reach NextPos at Frame 0,
            ' when the image is at full size.
            Case 9
                e.Graphics.DrawImage(NextImage, _
                                   New Rectangle(pt.X + (Container.Width - pt.X) * TmpFrame, _
                                                 pt.Y + (Container.Height - pt.Y) * TmpFrame, _
                                                 NextImage.Width * (1 - TmpFrame), _
                                                 NextImage.Height * (1 - TmpFrame)), _
                                   0, _
                                   0, _
                                   NextImage.Width, _
                                   NextImage.Height, _
                                   GraphicsUnit.Pixel, _
                                   ia)
        End Select


    End Sub

End Class
#End Region
