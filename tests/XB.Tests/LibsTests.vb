Imports csCore
Imports csCore.Lib.Arc
Imports csCore.Lib.Extend
Imports csCore.Lib.Images

''' <summary>Files and answers the library tests share (LibsTests, ArchiveTests).</summary>
Friend Module LibsTestKit
    ''' <summary>The picture types the program reads (system/image.xaf), which CheckFile and ExifLib consult.</summary>
    Sub UsePictureTypes()
        Dim list As New List(Of ManagedImageTypeInfo)
        For Each t In {"JPEG|jpg;jpe;jpeg;", "PNG|png;", "BMP|bmp;", "GIF|gif;"}
            list.Add(New ManagedImageTypeInfo With {.Name = t.Split("|"c)(0), .Extension = t.Split("|"c)(1), .Use = True, .LoadType = ManagedImageLoadTypeInfo.System})
        Next
        GlobalResource.ManagedImageTypeList = list
    End Sub

    Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function Picture(format As Imaging.ImageFormat, Optional w As Integer = 12) As Byte()
        Using bmp As New Bitmap(w, 8), ms As New MemoryStream()
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.SteelBlue)
            End Using
            bmp.Save(ms, format)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>Writes a.jpg, sub/b.png and note.txt into folder.</summary>
    Sub WritePictures(folder As String)
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllBytes(Path.Combine(folder, "a.jpg"), Picture(Imaging.ImageFormat.Jpeg))
        File.WriteAllBytes(Path.Combine(folder, "sub", "b.png"), Picture(Imaging.ImageFormat.Png, 20))
        File.WriteAllText(Path.Combine(folder, "note.txt"), "not a picture")
    End Sub

    Sub Run(tool As String, args As String, dir As String)
        Dim psi As New ProcessStartInfo(tool, args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ''' <summary>
    ''' Answers the modal dialogs of type T that the code under test opens, one answer per dialog
    ''' (it fills the form, then clicks the button it names). Returns how many were answered.
    ''' </summary>
    Function Answering(Of T As Form)(work As Action, ParamArray answers As Func(Of T, String)()) As Integer
        Dim seen As New HashSet(Of Form), n = 0
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If TypeOf f Is T AndAlso f.Visible AndAlso n < answers.Length AndAlso seen.Add(f) Then
                                            Dim button = answers(n)(CType(f, T))
                                            n += 1
                                            CType(f.Controls.Find(button, True)(0), Button).PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
            tm.Start()
            work()
        End Using
        Return n
    End Function

    Function Ok(Of T As Form)() As Func(Of T, String)
        Return Function(f) "cmdEXEC"
    End Function

    Function IsPicture(file As String, width As Integer) As Boolean
        Using bmp As New Bitmap(file)
            Return bmp.Width = width
        End Using
    End Function
End Module

<Collection("libs dialogs")>
Public Class LibsTests
    Public Sub New()
        UsePictureTypes()
        iExifCreate(GlobalResource.iExif)
    End Sub

    ''' <summary>A JPEG whose Exif (byte order II or MM) holds Make and DateTimeOriginal.</summary>
    Private Shared Function ExifJpeg(folder As String, bigEndian As Boolean) As String
        Dim t As New List(Of Byte)
        Dim w16 = Sub(v As Integer)
                      Dim b = {CByte((v >> 8) And 255), CByte(v And 255)}
                      t.AddRange(If(bigEndian, b, b.Reverse()))
                  End Sub
        Dim w32 = Sub(v As Integer)
                      If bigEndian Then w16(v >> 16) : w16(v And &HFFFF) Else w16(v And &HFFFF) : w16(v >> 16)
                  End Sub
        t.AddRange(Text.Encoding.ASCII.GetBytes(If(bigEndian, "MM", "II")))
        w16(42) : w32(8)
        ' IFD0 at 8: Make (data at 38) and the pointer to the Exif IFD at 44, which holds DateTimeOriginal (data at 62).
        w16(2) : w16(271) : w16(2) : w32(6) : w32(38) : w16(34665) : w16(4) : w32(1) : w32(44) : w32(0)
        t.AddRange(Text.Encoding.ASCII.GetBytes("XBCam" & vbNullChar))
        w16(1) : w16(36867) : w16(2) : w32(20) : w32(62) : w32(0)
        t.AddRange(Text.Encoding.ASCII.GetBytes("2020:01:02 03:04:05" & vbNullChar))
        Dim jpg = Picture(Imaging.ImageFormat.Jpeg)
        Dim app1 As New List(Of Byte) From {&HFF, &HD8, &HFF, &HE1, CByte((t.Count + 8) >> 8), CByte((t.Count + 8) And 255)}
        app1.AddRange(Text.Encoding.ASCII.GetBytes("Exif" & vbNullChar & vbNullChar))
        app1.AddRange(t)
        app1.AddRange(jpg.Skip(2))
        Dim file = Path.Combine(folder, If(bigEndian, "mm.jpg", "ii.jpg"))
        IO.File.WriteAllBytes(file, app1.ToArray())
        Return file
    End Function

    ' ExifLib reads the camera make and the date taken, and the byte order, of JPEGs of either
    ' byte order; a JPEG without Exif gives False.
    <Fact>
    Public Sub ExifReadsMakeAndDateOfAJpeg()
        Dim folder = NewFolder()
        For Each big In {False, True}
            Dim exif As New ExifLib()
            Assert.True(exif.LoadExif(ExifJpeg(folder, big)))
            Assert.Equal("XBCam", exif.dsExif.First(Function(x) x.ID = enExif.Make).Value)
            Assert.Equal("2020:01:02 03:04:05", exif.dsExif.First(Function(x) x.ID = enExif.DateTimeOriginal).Value)
            Assert.Equal(If(big, enExifByteOrder.BigEndian, enExifByteOrder.LittleEndian), exif.ByteOrder)
        Next
        ' An X resolution of 72/1 dpi reads as 72.
        Using bmp As New Bitmap(ExifJpeg(folder, False))
            Dim item = bmp.PropertyItems(0)
            item.Id = enExif.XResolution : item.Type = 5 : item.Value = New Byte() {72, 0, 0, 0, 1, 0, 0, 0} : item.Len = 8
            bmp.SetPropertyItem(item)
            Dim exif As New ExifLib()
            Assert.True(exif.LoadExif(bmp))
            Assert.Equal("72", exif.dsExif.First(Function(x) x.ID = enExif.XResolution).Value)
        End Using
        Dim plain = Path.Combine(folder, "plain.jpg")
        File.WriteAllBytes(plain, Picture(Imaging.ImageFormat.Jpeg))
        Assert.False(New ExifLib().LoadExif(plain))
    End Sub

    ' The built-in ZIP reader (ImportZIP) lists the pictures of a ZIP, stored or deflated, with
    ' their first folder, and extracts each, whole, into the save folder. zip writes an extra
    ' field into each local header, which comes before the data.
    <Fact>
    Public Sub XbZipListsAndExtractsThePictures()
        Dim folder = NewFolder(), src = Path.Combine(folder, "pics")
        WritePictures(src)
        File.WriteAllText(Path.Combine(src, "note.jp"), "not a picture either")
        Run("zip", "-q -r album.zip pics", folder)
        Run("zip", "-q -0 album.zip pics/a.jpg", folder)
        Dim zip As New xbZIPLib(Path.Combine(folder, "album.zip"))
        Assert.True(zip.LoadZIP())
        Assert.True(zip.GetFileHeader())
        Assert.True(zip.GetImages())
        Assert.Equal(2, zip.ImageCount)
        Assert.Equal("pics", zip.GetFolderName(0))
        Dim accepted As Boolean
        Assert.Equal(1, Answering(Of ZIPImportOption)(Sub() accepted = zip.InitialImageSettings(), Ok(Of ZIPImportOption)()))
        Assert.True(accepted)
        Dim saved As New List(Of String)
        For i = 0 To zip.ImageCount - 1
            Assert.True(zip.SaveImage(i, folder))
            saved.Add(Path.GetFileName(zip.SavedImagePath))
        Next
        Assert.Equal({"[sub]b.png", "a.jpg"}, saved.OrderBy(Function(s) s, StringComparer.Ordinal))
        Assert.Equal(File.ReadAllBytes(Path.Combine(src, "a.jpg")), File.ReadAllBytes(Path.Combine(folder, "a.jpg")))
        Assert.Equal(File.ReadAllBytes(Path.Combine(src, "sub", "b.png")), File.ReadAllBytes(Path.Combine(folder, "[sub]b.png")))

        ' a.jpg's extra field is given one byte less, so its data is found one byte further on;
        ' c.jpg, whose data is damaged, is then refused. The text file makes the archive larger
        ' than the read buffer, as a shifted read needs.
        File.WriteAllText(Path.Combine(src, "c.jpg"), New String("o"c, 400))
        File.WriteAllText(Path.Combine(src, "note.txt"), New String("x"c, 1100000))
        Run("zip", "-q shifted.zip a.jpg c.jpg", src)
        Run("zip", "-q -0 shifted.zip note.txt", src)
        Dim bytes = File.ReadAllBytes(Path.Combine(src, "shifted.zip"))
        Dim c = Text.Encoding.ASCII.GetString(bytes).IndexOf("c.jpg")
        bytes(28) -= 1
        bytes(c + 5 + bytes(c - 2)) = &H6F
        bytes(c + 6 + bytes(c - 2)) = &H6F
        File.WriteAllBytes(Path.Combine(src, "shifted.zip"), bytes)
        zip = New xbZIPLib(Path.Combine(src, "shifted.zip"))
        Assert.True(zip.LoadZIP() AndAlso zip.GetFileHeader() AndAlso zip.GetImages())
        Answering(Of ZIPImportOption)(Sub() zip.InitialImageSettings(), Ok(Of ZIPImportOption)())
        Assert.True(zip.SaveImage(0, folder))
        Assert.True(IsPicture(zip.SavedImagePath, 12))
        Assert.False(zip.SaveImage(1, folder))
    End Sub

    ' The built-in ZIP reader refuses a password-protected ZIP with a message.
    <Fact>
    Public Sub XbZipRefusesAnEncryptedZip()
        Dim folder = NewFolder()
        WritePictures(folder)
        Run("zip", "-q -P secret locked.zip a.jpg", folder)
        Dim zip As New xbZIPLib(Path.Combine(folder, "locked.zip"))
        Assert.True(zip.LoadZIP())
        Assert.False(zip.GetFileHeader())
        Assert.Contains("パスワード", zip.Ex.Message)
    End Sub

    ''' <summary>A PDF holding one JPEG as a DCTDecode image XObject, and as many empty objects as fillers says.</summary>
    Private Shared Function PdfWithJpeg(target As String, jpg As Byte(), Optional fillers As Integer = 0) As String
        Dim ms As New MemoryStream(), offsets As New List(Of Integer)
        Dim put = Sub(s As String)
                      Dim b = Text.Encoding.ASCII.GetBytes(s)
                      ms.Write(b, 0, b.Length)
                  End Sub
        put("%PDF-1.4" & vbLf)
        Dim objs = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                    "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 12 8] >>", Nothing, "<< /Producer (XB test) >>"}.Concat(Enumerable.Repeat("<< >>", fillers)).ToArray()
        For i = 0 To objs.Length - 1
            offsets.Add(CInt(ms.Position))
            If objs(i) Is Nothing Then
                put($"{i + 1} 0 obj{vbLf}<< /Type /XObject /Subtype /Image /Width 12 /Height 8 /BitsPerComponent 8 /ColorSpace /DeviceRGB /Filter /DCTDecode /Length {jpg.Length} >>{vbLf}stream{vbLf}")
                ms.Write(jpg, 0, jpg.Length)
                put(vbLf & "endstream" & vbLf & "endobj" & vbLf)
            Else
                put($"{i + 1} 0 obj{vbLf}{objs(i)}{vbLf}endobj{vbLf}")
            End If
        Next
        Dim xref = ms.Position
        put($"xref{vbLf}0 {objs.Length + 1}{vbLf}0000000000 65535 f{vbLf}")
        For Each o In offsets
            put($"{o:0000000000} 00000 n{vbLf}")
        Next
        put($"trailer{vbLf}<< /Root 1 0 R /Info 5 0 R /Size {objs.Length + 1} >>{vbLf}startxref{vbLf}{xref}{vbLf}%%EOF{vbLf}")
        File.WriteAllBytes(target, ms.ToArray())
        Return target
    End Function

    ' PDFLib (ImportPDF) finds the JPEG embedded in a PDF and saves it, with the options of
    ' PDFImportOption, as <name>0001.jpg in the folder.
    <Fact>
    Public Sub PdfLibExtractsTheEmbeddedJpeg()
        Dim folder = NewFolder()
        Dim pdf As New PDFLib(PdfWithJpeg(Path.Combine(folder, "book.pdf"), Picture(Imaging.ImageFormat.Jpeg)))
        Assert.True(pdf.LoadPDF())
        Assert.True(pdf.GetXRef())
        Assert.True(pdf.GetParams())
        Assert.True(pdf.GetImages())
        Assert.Equal(1, pdf.ImageCount)
        Dim accepted As Boolean
        Answering(Of PDFImportOption)(Sub() accepted = pdf.InitialImageSettings(), Ok(Of PDFImportOption)())
        Assert.True(accepted)
        Assert.True(pdf.SaveImage(0, folder))
        Assert.Equal(Path.Combine(folder, "book0001.jpg"), pdf.SavedImagePath)
        Assert.True(IsPicture(pdf.SavedImagePath, 12))
        ' An xref table of more than 255 entries is read too.
        Dim big As New PDFLib(PdfWithJpeg(Path.Combine(folder, "big.pdf"), Picture(Imaging.ImageFormat.Jpeg), 300))
        Assert.True(big.LoadPDF())
        Assert.True(big.GetXRef())
        Assert.True(big.GetParams())
        Assert.True(big.GetImages())
        Assert.Equal(1, big.ImageCount)
    End Sub
End Class
