' Applies color adjustments to a source bitmap and builds brightness and RGB histograms from a
' locked bitmap. One ImageAttributes object holds a color matrix and a gamma value, and it is
' applied whenever Draw or CreateHistogram renders an image. For pixel work, a caller first calls
' Lock, which copies the bitmap's bytes into a managed array. GetPixel, SetPixel, AddColor and
' GetHistogramInfo then read or change that array, and UnLock writes it back and releases the
' bitmap. GetHistogramInfo fills the count tables and maxima that CreateHistogram later draws
' through DrawHistogram, so it has to run first, while the bitmap is still locked.
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging           '←System.Drawing も
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
''' <summary>
''' An instance is bound to one source bitmap. The locked bitmap, its byte copy and the histogram
''' tables are instance state that each Lock or GetHistogramInfo call overwrites, so work on two
''' bitmaps through one instance has to be done one after the other.
''' </summary>
Public Class EditBitmap
    ' ここで使うフォームが入ったdllの参照を追加してください
    Private frmSplash As csCore.SplashForm

    ''' <summary>
    ''' Used by Draw and by both rendering passes in CreateHistogram. InitImageAttributes replaces
    ''' it and gives it the identity matrix and gamma 1, so rendering before any adjustment leaves
    ''' colors as they were.
    ''' </summary>
    Private ia As New ImageAttributes

    ' ImageAttributes オブジェクト
    '「ColorMatrix (ImageAttributesクラスのSetColorMatrixメソッドの引数)」
    ' http://msdn.microsoft.com/ja-jp/library/system.drawing.imaging.colormatrix.aspx
    Private cm As ColorMatrix
    ' 設定を変更する前の画像
    Private SourceImage As Bitmap
    ' 元の一唯画素数
    Private SourceBmpPixelSize As Integer
    'アンロック用
    Private SourceBmpData As BitmapData
    ''' <summary>
    ''' Scan0 of the locked source bitmap. UnLock copies SourceBmpPixels back to this address, so it
    ''' is only meaningful between Lock and UnLock when both were called with OriginalLock True.
    ''' </summary>
    Private SourceBmpPtr As IntPtr
    Private SourceBmpPixels As Byte()


    ' ロックした画像
    Private LockedImage As Bitmap
    ' 処理したい画像の一唯画素数
    Private LockedBmpPixelSize As Integer
    'ロック用
    Private LockedBmpData As BitmapData
    Private LockedBmpPtr As IntPtr
    ''' <summary>
    ''' Managed copy of every row of the locked bitmap, including stride padding. Pixel accessors
    ''' index it as y * Stride + x * pixel size, and edits reach the bitmap only when UnLock copies
    ''' the array back.
    ''' </summary>
    Private LockedBmpPixels As Byte()



    'ヒストグラム=============================================
    '色数
    Private Const DimMax As Integer = 255
    'ヒストグラムに表示する、描画可能範囲の高さ
    Private cImageHeight As Integer = 170
    'ヒストグラム作成に利用するテーブル
    '配列ID:色番号
    '配列値:対象画像における色番号の色数
    ''' <summary>
    ''' ヒストグラム作成に利用するテーブル
    ''' 配列ID:色番号
    ''' 配列値:対象画像における色番号の色数
    ''' </summary>
    ''' <remarks>このテーブルから最大値、表示比率を取得する</remarks>
    Private W(DimMax) As Integer
    ''' <summary>
    ''' R, G and B count how many pixels have each channel value from 0 to 255. W instead counts the
    ''' rounded mean of the three channels.
    ''' </summary>
    Private R(DimMax) As Integer
    Private G(DimMax) As Integer
    Private B(DimMax) As Integer
    ''' <summary>
    ''' ヒストグラム上の最大値
    ''' </summary>
    ''' <remarks>ヒストグラムの最大表示幅。これは任意の値とする。</remarks>
    Private Histogram_WMax As Integer
    ''' <summary>
    ''' The R, G and B maxima only consider pixels whose own channel value is neither 0 nor 255,
    ''' following the same rule as W. A maximum stays 0 if every value seen is 0 or 255.
    ''' </summary>
    Private Histogram_RMax As Integer
    Private Histogram_GMax As Integer
    Private Histogram_BMax As Integer
    ''' <summary>
    ''' ヒストグラム上の色数
    ''' </summary>
    ''' <remarks>※未使用(2010/12/26)</remarks>
    Private Histogram_WTotal As Integer
    Private Histogram_RTotal As Integer
    Private Histogram_GTotal As Integer
    Private Histogram_BTotal As Integer
    '==============================================ヒストグラム




    Public Shared Function dummy() As Boolean
        ' Passed as the GetThumbnailImage abort callback in CreateHistogram. Returning False means
        ' thumbnail creation is never cancelled.
        Return False
    End Function


    ''' <summary>
    ''' メインフォーム(描画先フォーム)
    ''' </summary>
    Private c_owner As Form
    ''' <summary>
    ''' Used as the owner window when AddColor shows its progress splash form.
    ''' </summary>
    Public Property owner() As Form
        Get
            Return c_owner
        End Get
        Set(ByVal value As Form)
            c_owner = value
        End Set
    End Property


    ''' <summary>
    ''' キャプチャ画像をメインフォーム上に
    ''' 貼り込むことを想定したサムネイル
    ''' </summary>
    Private c_ThumbnailImage As Bitmap
    Public Property ThumbnailImage() As Bitmap
        Get
            Return c_ThumbnailImage
        End Get
        Set(ByVal value As Bitmap)
            c_ThumbnailImage = value
        End Set
    End Property
    ''' <summary>
    ''' ヒストグラムのみの画像
    ''' </summary>
    Private c_HistogramImage As Bitmap
    Public Property HistogramImage() As Bitmap
        Get
            Return c_HistogramImage
        End Get
        Set(ByVal value As Bitmap)
            c_HistogramImage = value
        End Set
    End Property
    ''' <summary>
    ''' サムネイル画像上にヒストグラムを描画した画像
    ''' </summary>
    Private c_MergedImage As Bitmap
    Public Property MergedImage() As Bitmap
        Get
            Return c_MergedImage
        End Get
        Set(ByVal value As Bitmap)
            c_MergedImage = value
        End Set
    End Property

    ''' <summary>
    ''' DrawHistogram checks each of the four flags to decide whether to draw the brightness, red,
    ''' green or blue curve. The constructor turns all four on.
    ''' </summary>
    Private c_ShowHistogramW As Boolean
    Public Property ShowHistogramW() As Boolean
        Get
            Return c_ShowHistogramW
        End Get
        Set(ByVal value As Boolean)
            c_ShowHistogramW = value
        End Set
    End Property
    Private c_ShowHistogramR As Boolean
    Public Property ShowHistogramR() As Boolean
        Get
            Return c_ShowHistogramR
        End Get
        Set(ByVal value As Boolean)
            c_ShowHistogramR = value
        End Set
    End Property
    Private c_ShowHistogramG As Boolean
    Public Property ShowHistogramG() As Boolean
        Get
            Return c_ShowHistogramG
        End Get
        Set(ByVal value As Boolean)
            c_ShowHistogramG = value
        End Set
    End Property
    Private c_ShowHistogramB As Boolean
    Public Property ShowHistogramB() As Boolean
        Get
            Return c_ShowHistogramB
        End Get
        Set(ByVal value As Boolean)
            c_ShowHistogramB = value
        End Set
    End Property
    Private c_HistogramFill As Boolean
    Public Property HistogramFill() As Boolean
        Get
            Return c_HistogramFill
        End Get
        Set(ByVal value As Boolean)
            c_HistogramFill = value
        End Set
    End Property

    ''' <summary>
    ''' 初期化
    ''' コピー元となる画像を設定する
    ''' </summary>
    Sub New(ByVal SourceBmp As Bitmap)
        ' Only the reference is kept, so Lock with OriginalLock True and Draw work on the caller's
        ' bitmap object itself.
        SourceImage = SourceBmp
        InitImageAttributes()

        'ヒストグラム表示の描画設定
        ShowHistogramW = True
        ShowHistogramR = True
        ShowHistogramG = True
        ShowHistogramB = True
        'ヒストグラムを塗りつぶす
        HistogramFill = False

    End Sub

    ''' <summary>
    ''' イメージ属性の作成
    ''' </summary>
    Private Sub InitImageAttributes()
        '初期化
        ia = New ImageAttributes
        '色行列
        InitColorMatrix()
        'ガンマ値の初期化
        InitGanma()
    End Sub
    ''' <summary>
    ''' 色行列を初期化する
    ''' </summary>
    Public Sub InitColorMatrix()
        '色行列の初期化
        cm = New ColorMatrix(New Single()() _
                {New Single() {1, 0, 0, 0, 0}, _
                 New Single() {0, 1, 0, 0, 0}, _
                 New Single() {0, 0, 1, 0, 0}, _
                 New Single() {0, 0, 0, 1, 0}, _
                 New Single() {0, 0, 0, 0, 1}})
        ' The identity matrix maps every color to itself. Calling this discards any matrix set
        ' earlier through SetColorMatrix.
        ia.SetColorMatrix(cm)
    End Sub
    ''' <summary>
    ''' ガンマ値を初期化する
    ''' </summary>
    Public Sub InitGanma()
        'ガンマ値を1.0に設定
        ia.SetGamma(1)
    End Sub

    ''' <summary>
    ''' 色行列を設定する
    ''' </summary>
    Public Sub SetColorMatrix(ByVal cm As ColorMatrix)
        ' This method and InitColorMatrix keep the cm field and ia's matrix the same.
        Me.cm = cm
        ia.SetColorMatrix(Me.cm)
    End Sub
    Public Sub SetGanma(ByVal Value As Single)
        ' The reciprocal of Value is stored. For example, Value 2 sets a gamma of 0.5, which
        ' brightens midtones when Draw or CreateHistogram renders.
        ia.SetGamma(1 / Value)
    End Sub

    ''' <summary>
    ''' Replaces the caller's bitmap through ByRef. The old one is passed to csCore.ImageClose, and
    ''' a new bitmap the size of the source receives the source image rendered with the current
    ''' matrix and gamma.
    ''' </summary>
    Public Sub Draw(ByRef bmp As Bitmap)
        'まず閉じる
        csCore.ImageClose(bmp)
        'イメージ属性
        bmp = New Bitmap(SourceImage.Width, SourceImage.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.DrawImage(SourceImage, _
            New Rectangle(0, 0, SourceImage.Width, SourceImage.Height), _
            0, 0, SourceImage.Width, SourceImage.Height, _
            GraphicsUnit.Pixel, _
            ia)
        g.Dispose
        g = Nothing
    End Sub
    ''' <summary>
    ''' ロック使用可能かを判定する
    ''' </summary>
    ''' <returns>
    ''' 0 :使用不可能
    ''' ≠0:使用可能
    ''' </returns>
    ''' <remarks>ロックを使用可能な画像形式：24bit,32bit</remarks>
    Public Function isLockUse() As Integer
        ' GetPixelSize returns 0 for any format other than 24 or 32 bits per pixel. The pixel
        ' accessors need a nonzero size to step between pixels, so callers should check this
        ' before Lock.
        If GetPixelSize(SourceImage) = 0 Then
            MsgBox("24bit、32bit形式以外の画像は処理ができません")
            Return 0
        End If
        ' True converts to a nonzero Integer, which satisfies the documented nonzero "usable"
        ' result.
        Return True
    End Function
    ''' <summary>
    ''' Bytes per pixel for the formats the accessors support: 3 for 24bpp, 4 for the three 32bpp
    ''' variants, and 0 otherwise.
    ''' </summary>
    Private Function GetPixelSize(ByRef bmp As Bitmap) As Integer
        Dim foo As Integer = 0
        If bmp.PixelFormat = PixelFormat.Format24bppRgb Then
            foo = 3
        ElseIf bmp.PixelFormat = PixelFormat.Format32bppArgb _
            OrElse bmp.PixelFormat = PixelFormat.Format32bppPArgb _
            OrElse bmp.PixelFormat = PixelFormat.Format32bppRgb Then
            foo = 4
        End If
        Return foo
    End Function

    ''' <summary>
    ''' データをロックする
    ''' </summary>
    ''' <param name="OriginalLock">元データをロックするかどうか？</param>
    Public Sub Lock(ByVal bmp As Bitmap, ByVal OriginalLock As Boolean)

        ' Locks the whole bitmap for reading and writing in its own pixel format and copies its
        ' bytes out. Every Lock must be followed by an UnLock with the same OriginalLock value
        ' before the bitmap is locked again or drawn.
        LockedImage = bmp
        LockedBmpPixelSize = GetPixelSize(LockedImage)
        '描画先をロックする
        LockedBmpData = LockedImage.LockBits( _
            New Rectangle(0, 0, LockedImage.Width, LockedImage.Height), _
            ImageLockMode.ReadWrite, _
            LockedImage.PixelFormat)
        LockedBmpPtr = LockedBmpData.Scan0
        ' Stride is the padded row length, so the array covers whole rows. For example, a 24bpp
        ' image 10 pixels wide has 30 pixel bytes per row, padded to a stride of 32, so a 5-row
        ' image needs 160 bytes.
        ReDim LockedBmpPixels(LockedBmpData.Stride * LockedImage.Height - 1)
        Marshal.Copy(LockedBmpPtr, LockedBmpPixels, 0, LockedBmpPixels.Length)

        ' Also locking the source makes GetPixel with SourcePixel True usable. This fails if bmp
        ' and SourceImage are the same object, because that object would already be locked.
        If OriginalLock Then
            '元データをロックする
            SourceBmpPixelSize = GetPixelSize(SourceImage)
            SourceBmpData = SourceImage.LockBits( _
                New Rectangle(0, 0, SourceImage.Width, SourceImage.Height), _
                ImageLockMode.ReadWrite, _
                SourceImage.PixelFormat)
            SourceBmpPtr = SourceBmpData.Scan0
            ReDim SourceBmpPixels(SourceBmpData.Stride * SourceImage.Height - 1)
            Marshal.Copy(SourceBmpPtr, SourceBmpPixels, 0, SourceBmpPixels.Length)
        End If
    End Sub
    ''' <summary>
    ''' Copies the managed arrays back before unlocking, since edits were only made to the copies.
    ''' OriginalLock has to match the value passed to Lock, or the source stays locked or is
    ''' unlocked without having been locked.
    ''' </summary>
    Public Sub UnLock(ByVal OriginalLock As Boolean)
        '操作対象Bitmap用
        Marshal.Copy(LockedBmpPixels, 0, LockedBmpPtr, LockedBmpPixels.Length)
        LockedImage.UnlockBits(LockedBmpData)
        If OriginalLock Then
            '元データのアンロック
            Marshal.Copy(SourceBmpPixels, 0, SourceBmpPtr, SourceBmpPixels.Length)
            SourceImage.UnlockBits(SourceBmpData)
        End If
    End Sub


    ''' <summary>
    ''' 色加減処理
    ''' </summary>
    Public Function AddColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer, Optional ByVal ShowSplash As Boolean = False)
        Dim newColor As Color
        Dim currentColor As Color

        ' The progress maximum is set here, but the loop below never reports progress. The form
        ' simply shows while the loop runs and is closed afterward.
        If ShowSplash Then
            frmSplash = New csCore.SplashForm
            frmSplash.Text = "画像補正中・・・"
            frmSplash.Msg = "画像補正中・・・"
            frmSplash.prgMaximum = (LockedImage.Height - 1) * (LockedImage.Width - 1)
            frmSplash.Show(owner)
        End If

        For y As Integer = 0 To LockedImage.Height - 1
            For x As Integer = 0 To LockedImage.Width - 1
                currentColor = GetPixel(x, y)
                ' Adds the offsets and clamps each channel to 0..255. For example, R 250 with r =
                ' 20 becomes 255, and G 10 with g = -30 becomes 0.
                newColor = Color.FromArgb( _
                    Math.Max(0, Math.Min(currentColor.R + r, 255)), _
                    Math.Max(0, Math.Min(currentColor.G + g, 255)), _
                    Math.Max(0, Math.Min(currentColor.B + b, 255)))
                ' SetPixel writes only the three color bytes, so in 32bpp images the alpha byte
                ' keeps its old value.
                SetPixel(x, y, newColor)
            Next x
        Next y

        If ShowSplash Then
            frmSplash.Close()
            frmSplash = Nothing
        End If

        Return True
    End Function

    ''' <summary>
    ''' ヒストグラムの情報を取得する
    ''' </summary>
    Public Function GetHistogramInfo()
        Dim cColor As Color
        Dim wPalet As Integer
        Dim cx As Integer
        Dim cy As Integer

        ' Assigning Nothing to an Integer sets it to 0. Together with the ReDim calls, this starts
        ' each call from empty tables, so results don't add up across calls.
        Histogram_WMax = Nothing
        Histogram_RMax = Nothing
        Histogram_GMax = Nothing
        Histogram_BMax = Nothing
        Histogram_WTotal = Nothing
        Histogram_RTotal = Nothing
        Histogram_GTotal = Nothing
        Histogram_BTotal = Nothing
        ReDim W(DimMax)
        ReDim R(DimMax)
        ReDim G(DimMax)
        ReDim B(DimMax)


        For cy = 0 To LockedImage.Height - 1
            For cx = 0 To LockedImage.Width - 1
                '2010.12.26 置換前のWEBデータを参考に修正
                cColor = GetPixel(cx, cy)
                ' Integer channels are summed so the addition cannot overflow, and CInt rounds the
                ' mean. For example, (1+2+2)/3 ≈ 1.67 becomes 2, and (0+0+1)/3 ≈ 0.33 becomes 0,
                ' so wPalet always falls within 0..255.
                wPalet = CInt((CInt(cColor.R) + CInt(cColor.G) + CInt(cColor.B)) / 3)


                '色数をカウント
                W(wPalet) = W(wPalet) + 1
                R(CByte(cColor.R)) = R(CByte(cColor.R)) + 1
                G(CByte(cColor.G)) = G(CByte(cColor.G)) + 1
                B(CByte(cColor.B)) = B(CByte(cColor.B)) + 1

                '合計
                Histogram_WTotal += CInt(cColor.R) + cColor.G + cColor.B
                Histogram_RTotal += cColor.R
                Histogram_GTotal += cColor.G
                Histogram_BTotal += cColor.B

                ' 最大-------------------------------
                '黒もしくは白であればカウントは除外
                Select Case wPalet
                    Case 0
                        '黒   0 0 0
                    Case 255
                        '白 255 255 255
                    Case Else
                        ' The running maximum is taken from counts already incremented, so after
                        ' the loop it equals the largest count among bins 1 to 254.
                        If Histogram_WMax < W(wPalet) Then
                            Histogram_WMax = W(wPalet)
                        End If
                End Select

                '黒(Black)もしくは白(White)でなければチェックを行う
                If cColor.R <> 0 AndAlso cColor.R <> 255 Then
                    If Histogram_RMax < R(cColor.R) Then Histogram_RMax = R(cColor.R)
                End If
                If cColor.G <> 0 AndAlso cColor.G <> 255 Then
                    If Histogram_GMax < G(cColor.G) Then Histogram_GMax = G(cColor.G)
                End If
                If cColor.B <> 0 AndAlso cColor.B <> 255 Then
                    If Histogram_BMax < B(cColor.B) Then Histogram_BMax = B(cColor.B)
                End If
            Next
        Next

        Return True
    End Function
    ''' <summary>
    ''' Rebuilds the three public images from bm, and all three renders apply the current color
    ''' matrix and gamma. The histogram curves come from the tables of the most recent
    ''' GetHistogramInfo call, and the returned value is always True.
    ''' </summary>
    Public Function CreateHistogram(ByRef bm As Bitmap, sz As Size) As Object
        '一度Closeする
        csCore.ImageClose(ThumbnailImage)
        csCore.ImageClose(HistogramImage)
        csCore.ImageClose(MergedImage)

        Dim ghg As Graphics
        '*ヒストグラムの高さ
        Dim HisH As Integer = sz.Height
        ' The offset that centers bm in sz. For example, sz 300x200 and bm 200x100 give p = (50,
        ' 50); an odd difference such as 99/2 = 49.5 is rounded by the Integer conversion to 50.
        Dim p As Point
        ' *描画先の位置(中央配置の場合)
        p = New Point( _
            (sz.Width - bm.Width) / 2, _
            (sz.Height - bm.Height) / 2)
        ' キャプチャ画像をperceptivePictureBoxに表示するためのサムネールを作成
        ThumbnailImage = New Bitmap(bm.Width, bm.Height)
        ' ヒストグラムのベース
        HistogramImage = New Bitmap(DimMax, HisH)
        ' マージイメージ
        MergedImage = New Bitmap(DimMax, HisH)

        '■-----------------------------------------------------------
        '■サムネイル画像
        '■-----------------------------------------------------------
        ghg = Graphics.FromImage(ThumbnailImage)
        'クリア
        ghg.Clear(Color.Black)
        ' Requesting a thumbnail at bm's own size gives a full-size copy, which is then drawn at
        ' the origin through ia.
        Dim img As Image = bm.GetThumbnailImage( _
            bm.Width, bm.Height, _
            New Image.GetThumbnailImageAbort(AddressOf dummy), _
            IntPtr.Zero)
        ghg.DrawImage( _
            img, _
            New Rectangle(0, 0, bm.Width, bm.Height), _
            0, 0, bm.Width, bm.Height, _
            GraphicsUnit.Pixel, _
            ia)
        img.Dispose()
        ghg.Dispose()
        ghg = Nothing

        '■-----------------------------------------------------------
        '■ヒストグラム画像
        '■-----------------------------------------------------------
        ghg = Graphics.FromImage(HistogramImage)
        'クリア
        ghg.Clear(Color.Black)
        ' Draws onto a black canvas DimMax pixels wide, one column per bin, using a fixed curve
        ' height of cImageHeight rather than sz.Height.
        DrawHistogram(ghg)
        ghg.Dispose()
        ghg = Nothing

        '■-----------------------------------------------------------
        '■サムネイル+ヒストグラム結合画像
        '■-----------------------------------------------------------
        ghg = Graphics.FromImage(MergedImage)
        'クリア
        ghg.Clear(Color.Black)
        img = bm.GetThumbnailImage( _
            bm.Width, bm.Height, _
            New Image.GetThumbnailImageAbort(AddressOf dummy), _
            IntPtr.Zero)
        ' The thumbnail is placed at the centering offset, and the histogram is then drawn over it
        ' on the same canvas.
        ghg.DrawImage( _
            img, _
            New Rectangle(p.X, p.Y, bm.Width, bm.Height), _
            0, 0, bm.Width, bm.Height, _
            GraphicsUnit.Pixel, _
            ia)
        ' ヒストグラムの描画
        DrawHistogram(ghg)
        img.Dispose()
        ghg.Dispose()
        ghg = Nothing

        Return True

    End Function

    ''' <summary>
    ''' ヒストグラムの描画
    ''' </summary>
    Private Sub DrawHistogram(ByRef gr As Graphics)
        ' For each bin cx from 0 to DimMax, each enabled curve gets a y that is scaled against
        ' that curve's maximum. The curve is drawn either as a filled column from the baseline or
        ' as a segment joined to the previous bin's point.
        Dim wY As Integer
        Dim rY As Integer
        Dim gY As Integer
        Dim bY As Integer
        Dim cx As Integer

        'ヒストグラムの高さ
        Dim HisH As Integer = cImageHeight

        Dim w As Integer = 1
        Dim prevWY As Integer = Nothing
        Dim prevRY As Integer = Nothing
        Dim prevGY As Integer = Nothing
        Dim prevBY As Integer = Nothing

        For cx = 0 To DimMax
            ' ヒストグラム 白成分=============================
            If ShowHistogramW Then
                If Histogram_WMax = 0 Then
                    wY = 0
                Else
                    ' Higher counts give smaller y, closer to the top. For example, a count of 50
                    ' with a maximum of 100 gives 170 - 85 = 85. Bins 0 and 255 are excluded from
                    ' the maximum, so their count can exceed it and give a negative y above the
                    ' top edge.
                    wY = HisH - HisH * (Me.W(cx) / Histogram_WMax)
                End If

                ' Fill draws a vertical line from the baseline at HisH up to the bin's height,
                ' while line mode connects consecutive bins.
                If HistogramFill Then
                    gr.DrawLine(New Pen(Color.White, w), cx, HisH, cx, wY)
                Else
                    ' The first bin has no previous point, so a zero-length segment marks it, and
                    ' prevWY carries each y forward to the next bin.
                    If cx = 0 Then
                        gr.DrawLine(New Pen(Color.White, w), cx, wY, cx, wY)
                    Else
                        gr.DrawLine(New Pen(Color.White, w), cx - 1, prevWY, cx, wY)
                    End If
                End If
                prevWY = wY
            End If

            ' ヒストグラム R=============================
            If ShowHistogramR Then
                If Histogram_RMax = 0 Then
                    rY = 0
                Else
                    rY = HisH - HisH * (R(cx) / Histogram_RMax)
                End If
                If HistogramFill Then
                    gr.DrawLine(New Pen(Color.Red, w), cx, HisH, cx, rY)
                Else
                    If cx = 0 Then
                        gr.DrawLine(New Pen(Color.Red, w), cx, rY, cx, rY)
                    Else
                        gr.DrawLine(New Pen(Color.Red, w), cx - 1, prevRY, cx, rY)
                    End If
                End If
                prevRY = rY
            End If

            ' ヒストグラム G=============================
            If ShowHistogramG Then
                If Histogram_GMax = 0 Then
                    gY = 0
                Else
                    gY = HisH - HisH * (G(cx) / Histogram_GMax)
                End If
                If HistogramFill Then
                    gr.DrawLine(New Pen(Color.GreenYellow, w), cx, HisH, cx, gY)
                Else
                    If cx = 0 Then
                        gr.DrawLine(New Pen(Color.GreenYellow, w), cx, gY, cx, gY)
                    Else
                        gr.DrawLine(New Pen(Color.GreenYellow, w), cx - 1, prevGY, cx, gY)
                    End If
                End If
                prevGY = gY
            End If

            ' ヒストグラム B=============================
            If ShowHistogramB Then
                If Histogram_BMax = 0 Then
                    bY = 0
                Else
                    bY = HisH - HisH * (B(cx) / Histogram_BMax)
                End If
                If HistogramFill Then
                    gr.DrawLine(New Pen(Color.Blue, w), cx, HisH, cx, bY)
                Else
                    If cx = 0 Then
                        gr.DrawLine(New Pen(Color.Blue, w), cx, bY, cx, bY)
                    Else
                        gr.DrawLine(New Pen(Color.Blue, w), cx - 1, prevBY, cx, bY)
                    End If
                End If
                prevBY = bY
            End If

        Next
    End Sub


    ''' <summary>
    ''' インデックスバラメータで指定された座標に位置するピクセルカラーを取得します
    ''' </summary>
    ''' <param name="x">新規ピクセルの X 座標</param>
    ''' <param name="y">新規ピクセルの Y 座標</param>
    ''' <returns>指定座標のピクセルカラー</returns>
    ''' <remarks>座標はイメージに対する相対位置を指定します</remarks>
    Public Function GetPixel(ByVal x As Integer, ByVal y As Integer, Optional ByVal SourcePixel As Boolean = False) As Color
        ' Reads from the locked copy by default, or from the source copy when SourcePixel is True,
        ' which needs Lock with OriginalLock True. Alpha is ignored, and the returned color is
        ' always opaque.
        If SourcePixel = False Then
            ' 指定された座標にあるドットの色取得
            Dim i As Integer = y * LockedBmpData.Stride + x * LockedBmpPixelSize
            ' 24bpp and 32bpp GDI+ pixels are stored as blue, green, red in memory. For a 24bpp
            ' image with stride 32, pixel (2,1) starts at 1*32 + 2*3 = 38, so B is byte 38, G byte
            ' 39 and R byte 40.
            Dim [Color] As Color = Color.FromArgb( _
                 LockedBmpPixels(i + 2), _
                 LockedBmpPixels(i + 1), _
                 LockedBmpPixels(i))
            Return [Color]
        Else
            ' 指定された座標にあるドットの色取得
            Dim i As Integer = y * SourceBmpData.Stride + x * SourceBmpPixelSize
            Dim [Color] As Color = Color.FromArgb( _
                 SourceBmpPixels(i + 2), _
                 SourceBmpPixels(i + 1), _
                 SourceBmpPixels(i))
            Return [Color]
        End If
    End Function
    ''' <summary>
    ''' Each single-channel reader goes through GetPixel and so follows the same SourcePixel rule.
    ''' </summary>
    Public Function GetPixel_R(ByVal x As Integer, ByVal y As Integer, Optional ByVal SourcePixel As Boolean = False) As Byte
        Return GetPixel(x, y, SourcePixel).R
    End Function
    Public Function GetPixel_G(ByVal x As Integer, ByVal y As Integer, Optional ByVal SourcePixel As Boolean = False) As Byte
        Return GetPixel(x, y, SourcePixel).G
    End Function
    Public Function GetPixel_B(ByVal x As Integer, ByVal y As Integer, Optional ByVal SourcePixel As Boolean = False) As Byte
        Return GetPixel(x, y, SourcePixel).B
    End Function


    ''' <summary>
    ''' インデックスパラメーターで示される座標に位置するピクセルに新規の色を指定します
    ''' </summary>
    ''' <param name="x">新規ピクセルの X 座標</param>
    ''' <param name="y">新規ピクセルの Y 座標</param>
    ''' <param name="value">新規ピクセルのカラーコード</param>
    ''' <remarks>座標はイメージに対する相対位置を指定します</remarks>
    Public Function SetPixel(ByVal x As Integer, ByVal y As Integer, ByVal value As Color) As Boolean
        ' 指定された座標にあるドットに新しい色を設定
        Dim i As Integer = y * LockedBmpData.Stride + x * LockedBmpPixelSize
        ' Writes only to the locked copy, never to the source copy. The change reaches the bitmap
        ' only when UnLock runs.
        LockedBmpPixels(i + 2) = value.R
        LockedBmpPixels(i + 1) = value.G
        LockedBmpPixels(i) = value.B

        Return True
    End Function
    ''' <summary>
    ''' Each single-channel writer uses the same offset as SetPixel and changes only one byte: +2
    ''' for red, +1 for green and +0 for blue.
    ''' </summary>
    Public Function SetPixel_R(ByVal x As Integer, ByVal y As Integer, ByVal value As Byte) As Boolean
        ' 指定された座標にあるドットに新しい色を設定
        Dim i As Integer = y * LockedBmpData.Stride + x * LockedBmpPixelSize
        LockedBmpPixels(i + 2) = value
        Return True
    End Function
    Public Function SetPixel_G(ByVal x As Integer, ByVal y As Integer, ByVal value As Byte) As Boolean
        ' 指定された座標にあるドットに新しい色を設定
        Dim i As Integer = y * LockedBmpData.Stride + x * LockedBmpPixelSize
        LockedBmpPixels(i + 1) = value
        Return True
    End Function
    Public Function SetPixel_B(ByVal x As Integer, ByVal y As Integer, ByVal value As Byte) As Boolean
        ' 指定された座標にあるドットに新しい色を設定
        Dim i As Integer = y * LockedBmpData.Stride + x * LockedBmpPixelSize
        LockedBmpPixels(i) = value
        Return True
    End Function


End Class
