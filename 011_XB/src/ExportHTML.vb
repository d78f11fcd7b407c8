''' <summary>
''' Writes an HTML thumbnail catalog of the images in ContainerBmp into a chosen folder. Export
''' checks the folder and creates catalog/, catalog/thumbnail/ and catalog/image/ beneath it. It
''' then makes two passes over the images with the same filter. The first pass counts them for the
''' progress window. The second copies each original, saves a JPEG thumbnail under the same name and
''' writes a linked table cell into catalog.html. The properties must be set before Export is
''' called, and it returns True on success or False after a validation message or any exception.
''' </summary>
Public Class ExportHTML
    Private owner As Form

    Public Sub New(f As Form)
        owner = f
    End Sub

    Public Property ContainerBmp() As csCore.BitmapInfo()

    Public Property CheckedImageOnly As Boolean

    Public Property ExportFolderPath() As String

    ''' <summary>
    ''' Reads and writes _ThumbnailSize, which is the backing field of the auto-property
    ''' ThumbnailSize, so both names hold one value.
    ''' </summary>
    Public Property ThumbnailColumnSize() As Integer
        Get
            Return _ThumbnailSize
        End Get
        Set(ByVal value As Integer)
            _ThumbnailSize = value
        End Set
    End Property

    Public Property ThumbnailColumnCount As Integer
    Public Property ThumbnailRowCount As Integer
    Public Property ThumbnailSize() As Integer

    Public Function Export() As Boolean
        Dim spForm As csCore.SplashForm = Nothing
        Dim htmlW As IO.StreamWriter = Nothing
        Try
            If Len(ExportFolderPath) = 0 Then
                MsgBox("出力先フォルダが指定されていません")
                Return False
            End If
            If Not IO.Directory.Exists(ExportFolderPath) Then
                MsgBox("出力先フォルダが存在しません")
                Return False
            End If

            Dim ExportPath As String = ExportFolderPath

            ' Later paths are built by plain concatenation, so the folder must end in a path separator.
            If Right(ExportPath, 1) <> IO.Path.DirectorySeparatorChar Then
                ExportPath = ExportPath & "/"
            End If

            Dim catExPath As String = ExportPath & "catalog/"

            If Not IO.Directory.Exists(catExPath) Then
                IO.Directory.CreateDirectory(catExPath)
            End If

            Dim thumPath As String = catExPath & "thumbnail/"

            If Not IO.Directory.Exists(thumPath) Then
                IO.Directory.CreateDirectory(thumPath)
            End If
            Dim imgPath As String = catExPath & "image/"

            If Not IO.Directory.Exists(imgPath) Then
                IO.Directory.CreateDirectory(imgPath)
            End If

            ' allCount is fixed by the first loop as the number of entries that pass the filter,
            ' while exportCount counts the cells written so far for the progress message.
            Dim exportCount As Integer = 0
            Dim allCount As Integer = 0
            Dim visi As Boolean

            '枚数を数える
            For Each bmp In ContainerBmp
                ' When CheckedImageOnly is False every entry counts, otherwise only entries whose
                ' Checked is True; the second loop repeats this rule so the progress maximum
                ' matches the cells written.
                If CheckedImageOnly = False Then
                    visi = True
                Else
                    '//チェックあり、かつ、表示中だったら
                    If bmp.Checked = True Then
                        visi = True
                    Else
                        visi = False
                    End If
                End If
                '//表示中だったら
                If visi = True Then
                    allCount += 1
                End If
            Next
            spForm = New csCore.SplashForm

            spForm.prgValue = 0
            spForm.prgMaximum = allCount
            spForm.Text = "HTMLエクスポート"
            spForm.Show(owner)
            spForm.Msg = "情報初期化中・・・"

            ' Requests JPEG quality 80 for every thumbnail saved below.
            Dim ep As Imaging.EncoderParameters
            ep = New Imaging.EncoderParameters(1)
            Dim ep1 As Imaging.EncoderParameter
            ep1 = New Imaging.EncoderParameter(Imaging.Encoder.Quality, 80L)
            ep.Param(0) = ep1

            Dim ImageCodecInfo As Imaging.ImageCodecInfo = csCore.ImageModules.GetEncoderJpeg()

            ' catalog.html sits beside the catalog folder so the relative links written below
            ' resolve from it; passing False overwrites an existing file.
            htmlW = New IO.StreamWriter(ExportPath & "catalog.html", False, System.Text.Encoding.GetEncoding("UTF-8"))
            htmlW.WriteLine("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">")
            htmlW.WriteLine("")
            htmlW.WriteLine("<html>")
            htmlW.WriteLine("<head>")
            htmlW.WriteLine(vbTab & "<title>タイトル</title>")
            htmlW.WriteLine("</head>")
            htmlW.WriteLine("")
            htmlW.WriteLine("<body>")
            htmlW.WriteLine("<table style=""margin-left:auto; margin-right:auto;"">")

            Dim tdC As Integer = 0

            '全画像について
            For Each bmp In ContainerBmp
                If CheckedImageOnly = False Then
                    visi = True
                Else
                    '//チェックあり、かつ、表示中だったら
                    If bmp.Checked = True Then
                        visi = True
                    Else
                        visi = False
                    End If
                End If
                '//表示中だったら
                If visi = True Then
                    Application.DoEvents()
                    spForm.PerformStep()
                    spForm.Msg = "HTMLエクスポート中( " & exportCount + 1 & " / " & allCount & " )"
                    ' tdC is the 1-based column of the cell about to be written, so with
                    ' ThumbnailColumnCount 3 images one to three get columns 1 to 3, and the
                    ' fourth raises tdC to 4, closing the row and opening a new one at column 1.
                    tdC += 1
                    If tdC > ThumbnailColumnCount Then
                        tdC = 1
                        htmlW.WriteLine("</tr>")
                    End If
                    If tdC = 1 Then
                        htmlW.WriteLine("<tr>")
                    End If

                    Dim fPath As String = bmp.FileInfo.FolderPath

                    '//ファイルが存在するかチェック
                    Dim n As Integer = 2
                    Dim fName As String = bmp.FileInfo.FileName
                    Dim fName2 As String = bmp.FileInfo.FileName
                    '//同じファイル名が存在したら、数字付加
                    Do While IO.File.Exists(imgPath & fName2)
                        If InStrRev(fName, ".") = 0 Then
                            fName2 = fName & "(" & n & ")"
                        Else
                            fName2 = Mid(fName, 1, InStrRev(fName, ".") - 1)
                            fName2 = fName2 & "(" & n & ")" & Mid(fName, InStrRev(fName, "."))
                        End If
                        n += 1
                    Loop

                    ' The source is read from its own folder under its original name, not the
                    ' renamed fName2.
                    Dim f As New IO.FileStream(fPath & "/" & fName, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim img As Bitmap = Bitmap.FromStream(f, True)
                    f.Close()

                    ' The thumbnail dimensions come from GetResize with ThumbnailSize and the
                    ' original size, and the same dimensions are later written as the img width
                    ' and height.
                    Dim bmpSize As Size = csCore.ImageModules.GetResize(ThumbnailSize, img.Size, False)

                    Dim retImg As New Bitmap(bmpSize.Width, bmpSize.Height)
                    Dim g As Graphics = Graphics.FromImage(retImg)
                    g.InterpolationMode = Drawing2D.InterpolationMode.High
                    g.DrawImage(img, 0, 0, retImg.Width, retImg.Height)

                    ' The thumbnail is always JPEG-encoded, even though it keeps the original
                    ' file's extension.
                    retImg.Save(thumPath & fName2, ImageCodecInfo, ep)
                    g.Dispose()
                    img.Dispose()

                    ' Copy does not overwrite, so it relies on the loop above having chosen a name
                    ' not yet present in image/.
                    IO.File.Copy(fPath & "/" & fName, imgPath & fName2)

                    htmlW.WriteLine("<td>")
                    htmlW.WriteLine("<div align=""center"">")
                    ' Both links are relative to catalog.html, and fName2 is inserted without any
                    ' escaping.
                    htmlW.WriteLine("<a href=""catalog/image/" & fName2 & """ ><img src=""catalog/thumbnail/" & fName2 & """ width=""" & retImg.Width & "px"" height=""" & retImg.Height & "px""></a>")
                    htmlW.WriteLine("</div>")
                    htmlW.WriteLine("</td>")

                    retImg.Dispose()
                    exportCount += 1
                End If
            Next
            ' Closes the row left open by the last cell.
            htmlW.WriteLine("</tr>")
            htmlW.WriteLine("</table>")
            htmlW.WriteLine("</body>")
            htmlW.WriteLine("</html>")
            htmlW.Close()

            spForm.Close()
            spForm.Dispose()
            spForm = Nothing
            Return True
        Catch ex As Exception
            ' An error leaves no catalog.html open and no progress window showing.
            If htmlW IsNot Nothing Then htmlW.Close()
            If spForm IsNot Nothing Then spForm.Close()
            Return False
        End Try
    End Function

End Class
