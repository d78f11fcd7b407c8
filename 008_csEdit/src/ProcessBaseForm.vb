''' <summary>
''' A form that shows a reduced copy of an image centred on the pnlPREVIEW panel, drawn over a black
''' background. SetImage, or the PreviewImage setter, scales the input to a size that
''' csCore.GetResize works out from the panel size and the image size. Each bitmap that is replaced
''' is first passed to csCore.ImageClose. IsLock stops all painting while it is set. Closing the
''' form, including through Cancel, sends both stored bitmaps to csCore.ImageClose.
''' </summary>
Public Class ProcessBaseForm
    Private c_OriginalPreviewImage As Bitmap
    Private c_PreviewImage As Bitmap
    Private c_IsLock As Boolean
    Private c_ControlForeColor As Color
    Private c_ControlBackColor As Color
    Private c_PreviewBackColor As Color

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property OriginalPreviewImage() As Bitmap
        Get
            Return c_OriginalPreviewImage
        End Get
        Set(ByVal Value As Bitmap)
            'Nothing以外の時は解放
            csCore.ImageClose(c_OriginalPreviewImage)

            ' Unlike PreviewImage, this setter stores the given bitmap unscaled.
            c_OriginalPreviewImage = Value
            If IsNothing(Value) Then
                Exit Property
            End If
        End Set
    End Property
    Public Property PreviewImage() As Bitmap
        Get
            Return c_PreviewImage
        End Get
        Set(ByVal Value As Bitmap)
            'Nothing以外の時は解放
            csCore.ImageClose(c_PreviewImage)

            ' Value is stored only for a moment: when it is not Nothing, the scaled clone below
            ' replaces it.
            c_PreviewImage = Value

            If IsNothing(Value) Then
                Exit Property
            End If

            '縮小
            Dim Psize As Size
            ' The panel's current size is read on every assignment, so a later resize of the panel
            ' does not rescale a bitmap already stored.
            Psize = csCore.GetResize(Me.pnlPREVIEW.Size, Value.Size, False)
            Dim bmp_resize As Bitmap = New Bitmap(Psize.Width, Psize.Height)
            Dim g As Graphics = Graphics.FromImage(bmp_resize)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(Value, 0, 0, Psize.Width, Psize.Height)
            g.Dispose()
            ' Cloning lets bmp_resize be disposed while the field keeps its own bitmap.
            Me.c_PreviewImage = CType(bmp_resize.Clone, Bitmap)
            bmp_resize.Dispose()
        End Set
    End Property
    Public Property IsLock() As Boolean
        Get
            Return c_IsLock
        End Get
        Set(ByVal Value As Boolean)
            c_IsLock = Value
        End Set
    End Property
    Public Property ControlForeColor() As Color
        Get
            Return c_ControlForeColor
        End Get
        Set(ByVal Value As Color)
            c_ControlForeColor = Value
        End Set
    End Property
    Public Property ControlBackColor() As Color
        Get
            Return c_ControlBackColor
        End Get
        Set(ByVal Value As Color)
            c_ControlBackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Any exception returns False, including the one raised when bmp is Nothing and bmp.Size is
    ''' read. bmp is never reassigned, even though it is passed ByRef.
    ''' </summary>
    Public Function SetImage(ByRef bmp As Bitmap) As Boolean
        Try
            'プレビュイメージ
            Dim Psize As Size = csCore.GetResize(Me.pnlPREVIEW.Size, bmp.Size, False)
            Dim bmp_resize As New Bitmap(Psize.Width, Psize.Height)
            Dim g As Graphics = Graphics.FromImage(bmp_resize)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(bmp, 0, 0, Psize.Width, Psize.Height)
            g.Dispose()
            csCore.ImageClose(Me.c_OriginalPreviewImage)
            ' The original copy and the preview copy are scaled separately, so each field owns a
            ' distinct bitmap and closing one leaves the other usable.
            Me.c_OriginalPreviewImage = CType(bmp_resize.Clone, Bitmap)
            bmp_resize.Dispose()

            'プレビュイメージ
            bmp_resize = New Bitmap(Psize.Width, Psize.Height)
            g = Graphics.FromImage(bmp_resize)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(bmp, 0, 0, Psize.Width, Psize.Height)
            g.Dispose()
            csCore.ImageClose(Me.c_PreviewImage)
            Me.c_PreviewImage = CType(bmp_resize.Clone, Bitmap)
            bmp_resize.Dispose()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        csCore.ImageClose(Me.c_OriginalPreviewImage)
        ' This goes through the property getter, so it releases the current c_PreviewImage.
        csCore.ImageClose(Me.PreviewImage)
    End Sub
    Private Sub cmdCANCEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' Close raises FormClosing, which releases both preview bitmaps.
        Me.Close()
    End Sub

    Private Sub pnlPREVIEW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPREVIEW.Paint
        ' While locked, nothing is painted at all, not even the black fill.
        If Me.IsLock Then
            Exit Sub
        End If

        Dim b As New SolidBrush(Color.Black)
        e.Graphics.FillRectangle(b, e.ClipRectangle)
        b.Dispose()

        Dim p As Point
        If IsNothing(Me.PreviewImage) = False Then
            ' The image is centred within the panel. For example, a 400×300 panel and a 200×100
            ' image give p = (100, 100). Odd differences go through CInt, which rounds halves to
            ' even: (401 − 200) / 2 = 100.5 becomes 100.
            p.X = CInt((Me.pnlPREVIEW.Width - Me.PreviewImage.Width) / 2)
            p.Y = CInt((Me.pnlPREVIEW.Height - Me.PreviewImage.Height) / 2)
            e.Graphics.DrawImage(Me.PreviewImage, p)
        End If
    End Sub
End Class
