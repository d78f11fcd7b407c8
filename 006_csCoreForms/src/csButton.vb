Imports System.Drawing.Imaging
Imports System.Windows.Forms
''' <summary>
''' イメージ付きのボタン
''' </summary>
''' <remarks></remarks>
Public Class csButton
    Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' With UserPaint and AllPaintingInWmPaint, OnPaint draws everything. The empty
    ''' OnPaintBackground leaves the fill in OnPaint as the only background.
    ''' </summary>
    Public Sub New()

        ' ちらつき防止
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        ' The image is stretched to Width x Height, so any resize must repaint the whole control.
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

        pevent.Graphics().FillRectangle(New SolidBrush(BackColor), pevent.ClipRectangle)

        ' When an image is set, the text is never drawn and the image covers the whole client
        ' area.
        If Not IsNothing(Image) Then

            If Enabled Then
                pevent.Graphics.DrawImage(Image, 0, 0, Width, Height)

            Else

                ' Disabled look: the colour channels are kept and alpha is scaled to 0.4, so the
                ' image shows at 40% opacity. Matrix44 must stay 1.
                Dim colorMatrix As New ColorMatrix()
                colorMatrix.Matrix00 = 1
                colorMatrix.Matrix11 = 1
                colorMatrix.Matrix22 = 1
                colorMatrix.Matrix33 = 0.4F
                colorMatrix.Matrix44 = 1

                ''ImageAttributesオブジェクトの作成
                Dim ia As New ImageAttributes()

                ''ColorMatrixを設定する
                ia.SetColorMatrix(colorMatrix)

                ''ImageAttributesを使用して描画
                pevent.Graphics.DrawImage(Image, New Rectangle(0, 0, Width, Height), 0, 0, _
                                           Image.Width, Image.Height, GraphicsUnit.Pixel, ia)
            End If


            ' At -1,-1 with size Width x Height, only the right and bottom edges land inside the
            ' control. The next rectangle at 0,0 shows only the top and left.
            pevent.Graphics.DrawRectangle(New Pen(Color.FromKnownColor(KnownColor.ControlDark), 1), -1, -1, Width, Height)
            ''外枠を描く
            pevent.Graphics.DrawRectangle(New Pen(BackColor, 1), 0, 0, Width, Height)
        Else
            ' Dark right and bottom edges with light top and left edges give a raised border.
            pevent.Graphics.DrawRectangle(New Pen(Color.FromKnownColor(KnownColor.ControlDark), 1), -1, -1, Width, Height)
            pevent.Graphics.DrawRectangle(New Pen(Color.FromKnownColor(KnownColor.ControlLightLight), 1), 0, 0, Width, Height)

            Dim sf As System.Drawing.StringFormat = New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            If Not Enabled Then
                pevent.Graphics.DrawString(Text, Font, New SolidBrush(Color.FromKnownColor(KnownColor.ControlDark)), pevent.ClipRectangle, sf)
            Else
                pevent.Graphics.DrawString(Text, Font, New SolidBrush(ForeColor), pevent.ClipRectangle, sf)
            End If


        End If

    End Sub
End Class
