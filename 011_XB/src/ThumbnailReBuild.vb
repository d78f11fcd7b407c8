' A progress form that regenerates JPEG thumbnails for image files one folder level below the
' library folder, writing each to the same relative path under the thumbnail folder. The caller
' sets all four write-only properties before showing it; Load then runs the whole rebuild
' synchronously and closes the form. A first pass counts accepted files in the thumbnail folder's
' subfolders to size the progress bar. A second pass walks the library's subfolders, scales each
' image to fit ThumbnailSize and saves it at JPEG quality 80.
Imports System.IO
Imports csCore
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class ThumbnailReBuild
    Private c_ProjectLibraryFolder As String
    Private c_ProjectThumbFolder As String
    Private c_ThumbnailSize As Integer
    Private c_ThumbnailInterpolationMode As InterpolationMode
    Public WriteOnly Property ProjectLibraryFolder() As String
        Set(ByVal Value As String)
            Me.c_ProjectLibraryFolder = Value
        End Set
    End Property
    Public WriteOnly Property ProjectThumbFolder() As String
        Set(ByVal Value As String)
            Me.c_ProjectThumbFolder = Value
        End Set
    End Property
    Public WriteOnly Property ThumbnailSize() As Integer
        Set(ByVal Value As Integer)
            Me.c_ThumbnailSize = Value
        End Set
    End Property
    Public WriteOnly Property ThumbnailInterpolationMode() As InterpolationMode
        Set(ByVal Value As InterpolationMode)
            Me.c_ThumbnailInterpolationMode = Value
        End Set
    End Property
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load runs before the form is first shown, so it is made visible here for progress to
        ' appear during the long synchronous rebuild.
        Me.Visible = True
        Me.ReBuild()
        Me.Close()
    End Sub
    Private Sub ReBuild()
        Dim bmpImage As Bitmap = Nothing
        Me.lblMSG.Text = "ファイル数をカウントしています"
        Me.Refresh()

        Dim currentCount As Integer = 0
        ' The count comes from the thumbnail folder, not the library, so the progress maximum
        ' reflects existing thumbnails.
        For Each folderName As String In Directory.GetDirectories(Me.c_ProjectThumbFolder)
            For Each bookName As String In Directory.GetFiles(folderName)
                If csCoreModulesFile.CheckFile(bookName, True) Then
                    currentCount += 1
                End If
            Next
        Next
        Me.prgSTATUS.Maximum = currentCount
        Me.Refresh()

        Dim imageHeight As Integer
        Dim imageWidth As Integer

        Dim checklocker As Integer = 0
        Dim oEncoderParameters As New EncoderParameters(1)
        ' JPEG quality 80 is used for every thumbnail; ThumbnailInterpolationMode controls only
        ' the resampling.
        Dim oEncoderParameterQuality As New EncoderParameter(Encoder.Quality, 80L)
        oEncoderParameters.Param(0) = oEncoderParameterQuality
        Dim info As ImageCodecInfo = ImageModules.GetEncoderJpeg
        For Each folderName As String In Directory.GetDirectories(Me.c_ProjectLibraryFolder)
            Dim folderInfo As New DirectoryInfo(folderName)
            For Each BookInfo As FileInfo In folderInfo.GetFiles
                If csCoreModulesFile.CheckFile(BookInfo.FullName, True) Then
                    ' Lets pending window messages run so the form keeps repainting inside this
                    ' long loop.
                    Application.DoEvents()
                    Dim bmpDist As Bitmap = Nothing
                    Dim grDist As Graphics = Nothing
                    Try
                        '出力用bitmapを作成 元となる画像ファイルの比率を維持
                        bmpImage = New Bitmap(BookInfo.FullName)
                        imageWidth = bmpImage.Width
                        imageHeight = bmpImage.Height
                        ' Scales so neither side exceeds ThumbnailSize while keeping the aspect
                        ' ratio. Example with size 150 and a 300x600 image: width becomes 150 and
                        ' height 300, then the height check gives height 150 and width
                        ' Fix(150*0.5)=75, so the result is 75x150. A 100x50 image stays
                        ' unchanged.
                        If imageWidth >= Me.c_ThumbnailSize Then
                            imageWidth = c_ThumbnailSize
                            imageHeight = CInt(Fix(c_ThumbnailSize * (bmpImage.Height / bmpImage.Width)))
                        End If
                        If imageHeight >= Me.c_ThumbnailSize Then
                            imageHeight = c_ThumbnailSize
                            imageWidth = CInt(Fix(c_ThumbnailSize * (bmpImage.Width / bmpImage.Height)))
                        End If
                        ' A very thin image can round a side down to 0, for example 1000x2 at size
                        ' 150 gives height Fix(0.3)=0, and a Bitmap cannot have a zero dimension.
                        If imageWidth = 0 Then imageWidth = 1
                        If imageHeight = 0 Then imageHeight = 1
                        bmpDist = New Bitmap(imageWidth, imageHeight)

                        grDist = Graphics.FromImage(bmpDist)
                        grDist.InterpolationMode = Me.c_ThumbnailInterpolationMode
                        grDist.DrawImage(bmpImage, 0, 0, imageWidth, imageHeight)
                        '後始末
                        grDist.Dispose()
                        ' The output path swaps the library folder for the thumbnail folder inside
                        ' the full file path and keeps the file name. The file is always
                        ' JPEG-encoded whatever its extension.
                        bmpDist.Save(Replace(BookInfo.FullName, Me.c_ProjectLibraryFolder, Me.c_ProjectThumbFolder), info, oEncoderParameters)
                        ImageModules.ImageClose(bmpDist)
                        checklocker += 1
                        Me.lblMSG.Text = "サムネイルを再構築しています ( " & checklocker & " / " & Me.prgSTATUS.Maximum & " )"
                        Me.lblMSG.Refresh()
                        ' Setting Value above prgSTATUS.Maximum throws. That happens when the
                        ' library holds more accepted files than the thumbnail folder counted, and
                        ' the rebuild then stops with a message.
                        Try
                            Me.prgSTATUS.Value = checklocker
                        Catch ex As Exception
                            MsgBox("ライブラリに認識されていない画像ファイルが存在します" & vbCrLf & "「ライブラリの再構築」を実行してください", MsgBoxStyle.Critical, "システムエラー")
                            Exit Sub
                        End Try
                    Catch ex As Exception
                        ' Any other failure for one file is reported, and the loop continues with
                        ' the next file.
                        MsgBox(BookInfo.FullName & "が不正です")
                    Finally
                        If grDist IsNot Nothing Then grDist.Dispose()
                        If bmpDist IsNot Nothing Then bmpDist.Dispose()
                        ImageModules.ImageClose(bmpImage)
                    End Try
                    Me.Refresh()
                End If
            Next
        Next
    End Sub

End Class
