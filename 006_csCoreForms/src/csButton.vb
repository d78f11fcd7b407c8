' Button drawn entirely by its own paint code. The background is filled with BackColor, then
' either the Image is stretched over the whole control (faded when disabled) with a thin border,
' or a two-tone raised border and centered text are drawn. The control styles and the empty
' OnPaintBackground work together so that only OnPaint touches the surface.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
''' <summary>
''' イメージ付きのボタン
''' </summary>
''' <remarks></remarks>
Public Class csButton
    Inherits System.Windows.Forms.Button

    Public Sub New()

        ' ちらつき防止
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        ' UserPaint and AllPaintingInWmPaint route all drawing through OnPaint, which is why
        ' OnPaint must fill the background itself.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        ' Without ResizeRedraw only newly exposed areas would repaint, leaving the stretched image
        ' and borders stale after a resize.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub
    ''' <summary>
    ''' 背景を作らないようにする
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        '描かない
    End Sub

    ''' <summary>
    ''' コントロールが再描画されるときに発生します。
    ''' </summary>
    ''' <param name="pevent"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        'ボタンの背景画像を描画する

        Using bgBrush As New SolidBrush(BackColor)
            pevent.Graphics().FillRectangle(bgBrush, pevent.ClipRectangle)
        End Using

        If Not IsNothing(Image) Then

            If Enabled Then
                ' Stretched to Width x Height without keeping the image's aspect ratio.
                pevent.Graphics.DrawImage(Image, 0, 0, Width, Height)

            Else

                Dim colorMatrix As New ColorMatrix()
                colorMatrix.Matrix00 = 1
                colorMatrix.Matrix11 = 1
                colorMatrix.Matrix22 = 1
                ' Colour channels pass through unchanged and alpha is scaled by 0.4, so a fully
                ' opaque pixel (alpha 255) is drawn at about 102.
                colorMatrix.Matrix33 = 0.4F
                colorMatrix.Matrix44 = 1

                ''ImageAttributesオブジェクトの作成
                Dim ia As New ImageAttributes()

                ''ColorMatrixを設定する
                ia.SetColorMatrix(colorMatrix)

                ''ImageAttributesを使用して描画
                pevent.Graphics.DrawImage(Image, New Rectangle(0, 0, Width, Height), 0, 0, _
                                           Image.Width, Image.Height, GraphicsUnit.Pixel, ia)
                ia.Dispose()
            End If


            Using imgDarkPen As New Pen(Color.FromKnownColor(KnownColor.ControlDark), 1)
                ' A rectangle starting at -1 puts its left and top lines outside the control, so
                ' only the right and bottom edges show dark; the next rectangle then paints left
                ' and top in BackColor.
                pevent.Graphics.DrawRectangle(imgDarkPen, -1, -1, Width, Height)
            End Using
            ''外枠を描く
            Using imgBackPen As New Pen(BackColor, 1)
                pevent.Graphics.DrawRectangle(imgBackPen, 0, 0, Width, Height)
            End Using
        Else
            Using darkPen As New Pen(Color.FromKnownColor(KnownColor.ControlDark), 1)
                pevent.Graphics.DrawRectangle(darkPen, -1, -1, Width, Height)
            End Using
            Using lightPen As New Pen(Color.FromKnownColor(KnownColor.ControlLightLight), 1)
                ' Same offset trick as the image branch: dark right and bottom edges, light left
                ' and top edges, giving a raised look.
                pevent.Graphics.DrawRectangle(lightPen, 0, 0, Width, Height)
            End Using

            Dim sf As System.Drawing.StringFormat = New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            If Not Enabled Then
                Using disabledBrush As New SolidBrush(Color.FromKnownColor(KnownColor.ControlDark))
                    pevent.Graphics.DrawString(Text, Font, disabledBrush, ClientRectangle, sf)
                End Using
            Else
                Using textBrush As New SolidBrush(ForeColor)
                    pevent.Graphics.DrawString(Text, Font, textBrush, ClientRectangle, sf)
                End Using
            End If
            sf.Dispose()


        End If

    End Sub
End Class
