' Draws one frame of a transition that cuts the current image into a grid of tiles, slides the
' tiles sideways while fading them, and fades the next image in over them. Init must run before
' Animate, because only Init fills CurrentRect, which Animate reads on every frame. The current
' pass uses alpha Frame and the next pass uses 1 - Frame, both through the shared cm and ia. The
' next image is drawn last, so it lies on top.
#Region "Import"

Imports System.Drawing
Imports System.Drawing.Imaging

#End Region

#Region "Tile Left To Right"

Public Class AnimateClassTileLeftToRight
    Inherits AnimateBaseClass


    Public Sub New(ByVal c As Control)
        MyBase.New(c)
        Name = "TileLeftToRight"
        FrameCount = 1.0F / 10
    End Sub

    ''' <summary>
    ''' Cuts the current image into ColumnCount x RowCount tiles, row by row, into CurrentRect.
    ''' </summary>
    Overrides Sub Init(ByRef CurrentImage As System.Drawing.Bitmap, ByRef NextImage As System.Drawing.Bitmap)
        MyBase.Init(CurrentImage, NextImage)

        ' Every tile edge comes from the same truncated formula, so column c's right edge equals
        ' column c + 1's left edge and no gaps appear. For example, width 100 and ColumnCount 3
        ' give edges 0, 33, 66 and 100, so the tile widths are 33, 33 and 34. A zero ColumnCount
        ' or RowCount yields an empty array, and then the loops never reach the division.
        Dim rects(ColumnCount * RowCount - 1) As Rectangle
        For r As Integer = 0 To RowCount - 1
            For c As Integer = 0 To ColumnCount - 1
                rects(r * ColumnCount + c) = Rectangle.FromLTRB(CInt(Fix(CurrentImage.Width * c / ColumnCount)), CInt(Fix(CurrentImage.Height * r / RowCount)),
                                                                CInt(Fix(CurrentImage.Width * (c + 1) / ColumnCount)), CInt(Fix(CurrentImage.Height * (r + 1) / RowCount)))
            Next
        Next
        CurrentRect = rects
    End Sub

    Overrides Sub Animate(ByRef e As System.Windows.Forms.PaintEventArgs, ByVal newFrame As Single)

        MyBase.Animate(e, newFrame)

        ' These entries are written again on every call because the next-image pass below leaves
        ' Matrix33 set to 1 - Frame in the shared matrix.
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

        If Frame = 1 Then

            rectf = New Rectangle(pt.X, pt.Y, _
                                  CurrentImage.Width, _
                                  CurrentImage.Height)

            e.Graphics.DrawImage(CurrentImage, rectf, _
                                     0, _
                                     0, _
                                     CurrentImage.Width, _
                                     CurrentImage.Height, _
                                     GraphicsUnit.Pixel, _
                                     ia)

        Else
            ' Tiles are moved by index parity. With an odd ColumnCount the parity alternates along
            ' both rows and columns like a checkerboard. With an even ColumnCount every tile in a
            ' column has the same parity.
            For i As Integer = 0 To UBound(CurrentRect)
                If i Mod 2 = 0 Then
                    rectf = New Rectangle(pt.X - (CurrentRect(i).X - CurrentImage.Width * TmpFrame), pt.Y + CurrentRect(i).Y, _
                                          CurrentRect(i).Width, _
                                          CurrentRect(i).Height)

                    e.Graphics.DrawImage(CurrentImage, rectf, _
                                             CurrentRect(i).X, _
                                             CurrentRect(i).Y, _
                                             CurrentRect(i).Width, _
                                             CurrentRect(i).Height, _
                                             GraphicsUnit.Pixel, _
                                             ia)
                Else
                    ' Odd tiles sit at their home position at Frame 1 and move right by Width * (1
                    ' - Frame). For width 100, tile X 50 and Frame 0.5, x is pt.X + 50 + 50 = pt.X
                    ' + 100.
                    rectf = New Rectangle(pt.X + (CurrentRect(i).X + CurrentImage.Width * (1 - TmpFrame)), pt.Y + CurrentRect(i).Y, _
                                         CurrentRect(i).Width, _
                                         CurrentRect(i).Height)

                    e.Graphics.DrawImage(CurrentImage, rectf, _
                                             CurrentRect(i).X, _
                                             CurrentRect(i).Y, _
                                             CurrentRect(i).Width, _
                                             CurrentRect(i).Height, _
                                             GraphicsUnit.Pixel, _
                                             ia)
                End If

            Next
        End If

        ' At Frame 1 the next image would get alpha 0, so drawing it is skipped.
        If Frame = 1 Then Exit Sub

        pt = Me.NextPos
        cm.Matrix33 = 1 - Frame
        ia.SetColorMatrix(cm)

        rectf = New Rectangle(pt.X, pt.Y, _
                             NextImage.Width, _
                             NextImage.Height)

        e.Graphics.DrawImage(NextImage, rectf, 0, 0, _
                            NextImage.Width, _
                            NextImage.Height, GraphicsUnit.Pixel, ia)

    End Sub

End Class
#End Region
