' Stateless image helpers: loading from a file or a stream, disposing through a reference, reading
' bytes per pixel, hit-testing a click against a table of rectangles, computing aspect-preserving
' sizes, and finding a GDI+ encoder by MIME type. ImageLoader uses LoadImageFromStream, ImageClose
' and the integer GetResize.
Imports System.Drawing.Imaging

Public Module ImageModules

    Public Function LoadImageFromFile(ByVal FilePath As String) As System.Drawing.Bitmap
        ' GDI+ keeps the file locked until the returned image is disposed.
        Return System.Drawing.Bitmap.FromFile(FilePath)
    End Function

    ''' <summary>
    ''' GDI+ reads its stream for the life of the image, so the stream is copied into memory that
    ''' stays with the image; the caller may close its own stream at once.
    ''' </summary>
    Public Function LoadImageFromStream(ByVal st As IO.Stream, ByVal useEmbeddedColorManagement As Boolean, ByVal validateImageData As Boolean) As System.Drawing.Image
        Dim ms As New IO.MemoryStream()
        ' This copies from the stream's current position onward; rewinding ms lets GDI+ read from
        ' the start.
        st.CopyTo(ms)
        ms.Position = 0
        Return System.Drawing.Image.FromStream(ms, useEmbeddedColorManagement, validateImageData)
    End Function

    Public Sub ImageClose(ByRef image As Bitmap)
        If IsNothing(image) = False Then
            image.Dispose()
        End If
        ' ByRef lets this clear the caller's variable, so a second ImageClose on it does nothing.
        image = Nothing
    End Sub

    Public Function GetPixelSize(ByRef bmp As Bitmap) As Integer
        ' Returns bytes per pixel for 24-bit RGB and for 32-bit ARGB or premultiplied ARGB. Any
        ' other format, Format32bppRgb included, gives 0.
        If bmp.PixelFormat = Imaging.PixelFormat.Format24bppRgb Then
            Return 3
        ElseIf bmp.PixelFormat = PixelFormat.Format32bppArgb OrElse _
           bmp.PixelFormat = PixelFormat.Format32bppPArgb OrElse _
           bmp.PixelFormat = PixelFormat.Format32bppArgb Then
            Return 4
        Else
            Return 0
        End If
    End Function


    Public Function GetClickablePictureIndex(ByVal hasBmpRect As Hashtable, ByVal e As System.Windows.Forms.MouseEventArgs) As Integer
        If IsNothing(hasBmpRect) Then
            Return -1
        End If
        For Each rt As Rectangle In hasBmpRect.Keys
            ' Edges count as inside, so a rectangle at X=10 with width 20 accepts X from 10 to 30.
            ' Hashtable order is unspecified, so when rectangles overlap, any match may win.
            If rt.Left <= e.X AndAlso e.X <= rt.Left + rt.Width AndAlso _
               rt.Top <= e.Y AndAlso e.Y <= rt.Top + rt.Height Then
                Return hasBmpRect(rt)
            End If
        Next
        Return -1
    End Function


    Public Function GetResize(ByVal newsize As Size, ByVal sz As Size, ByVal zoom As Boolean) As Size
        Dim _width As Integer = newsize.Width
        ' This fits sz into the newsize box, keeping its aspect ratio and enlarging if needed. For
        ' example, 400x300 into 200x100 first gives 200x150, then the height cap gives 133x100.
        Dim _height As Integer = Fix(sz.Height * (newsize.Width / sz.Width))
        If _height > newsize.Height Then
            _width = Fix(_width * (newsize.Height / _height))
            _height = newsize.Height
        End If
        Dim resizedsize As Size = New Size(_width, _height)
        Return resizedsize
    End Function

    Public Function GetResize(ByVal value As Integer, ByVal sz As Size, ByVal zoom As Boolean) As Size
        '変換処理
        Dim _width As Integer
        Dim _height As Integer
        _width = sz.Width
        _height = sz.Height
        ' With zoom True the width becomes value, enlarging if needed; otherwise only a wider
        ' image shrinks. The height cap then fits the size into a value square, so 300x600 with
        ' value 150 becomes 150x300, then 75x150.
        If zoom Then
            _width = value
            _height = Fix(_height * (value / sz.Width))
        Else
            If _width > value Then
                _height = Fix(_height * (value / _width))
                _width = value
            End If
        End If
        If _height > value Then
            _width = Fix(_width * (value / _height))
            _height = value
        End If
        Dim resizedsize As Size = New Size(_width, _height)
        Return resizedsize
    End Function

    Public Function GetResizeForWidth(ByVal sz As Size, ByVal value As Integer, Optional ByVal zoom As Boolean = True, Optional ByVal ZoomRatio As Single = 1) As Size
        '変換処理
        'ガアップしない
        Dim _width As Integer
        Dim _height As Integer
        _width = sz.Width
        _height = sz.Height
        ' This only shrinks, to a width of value*ZoomRatio. For example, 1000x500 with value 400
        ' and ratio 1.5 becomes 600x300, while 500x500 stays as it is.
        If _width > value * ZoomRatio Then
            _width = value * ZoomRatio
            _height = Fix(_height * ((value * ZoomRatio) / sz.Width))
        End If
        Dim resizedsize As Size = New Size(_width, _height)
        Return resizedsize
    End Function
    Public Function GetEncoderJpeg() As ImageCodecInfo
        Return GetEncoderInfo("image/jpeg")
    End Function

    Public Function GetEncoderInfo(ByVal MineType As String) As ImageCodecInfo
        ' このメソッドは、引数と同じ内容が通知されたイメージエンコーダを
        ' 返します。指定されたものが返されない場合は、nullを返します。
        ' GDI+ に組み込まれているすべてのイメージエンコーダの情報を取得
        Dim encs As ImageCodecInfo() = ImageCodecInfo.GetImageEncoders
        ' イメージエンコーダの情報を検索
        Dim enc As ImageCodecInfo
        For Each enc In encs
            If enc.MimeType = MineType Then
                Return enc
            End If
        Next
        Return Nothing
    End Function

End Module
