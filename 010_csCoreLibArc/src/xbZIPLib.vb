''' <summary>
''' Reads a ZIP archive wholly into memory, finds its entries by scanning the bytes for local file
''' headers, and writes chosen image entries out to disk. The calls go in order: LoadZIP fills the
''' byte buffer, GetFileHeader builds the entry table in zfi, GetImages filters that table into
''' ImageDim with data offsets, InitialImageSettings shows the import dialog, and then SaveImage
''' runs once per index. Every offset kept in zfi and ImageDim is a position in that one buffer.
''' Each method reports failure by returning False, and only LoadZIP and GetFileHeader keep the
''' exception in Ex. SaveImage checks each written file by opening it as a bitmap, and when that
''' fails it retries decompression from a shifted start, remembering a working shift in si for later
''' entries.
''' </summary>
Public Class xbZIPLib
    Private fileSize As Integer
    ''' <summary>
    ''' Whole archive contents, filled by LoadZIP; every later method reads entry data from here
    ''' rather than from the file.
    ''' </summary>
    Private buf As Byte()
    ''' <summary>
    ''' Entry table built by GetFileHeader and read by GetImages; each Start is the position of a
    ''' local header in buf.
    ''' </summary>
    Private zfi As ZipFileInfo
    Private isConvert As Boolean
    ''' <summary>
    ''' One element per image entry, filled by GetImages; it is Nothing when no entry passed the
    ''' filter.
    ''' </summary>
    Private ImageDim As ZIPImageInfo()
    Private c_ZIPPath As String
    Private c_IsLoaded As Boolean
    Private c_UseFolderName As Boolean
    Private c_ZIPInfo As ZIPInfo
    Private c_ImageExists As Boolean
    Private c_ImageCount As Integer
    Private c_SavedImagePath As String
    Private c_Ex As Exception
    Private SavedAutoNo As Integer

    Public Property ZIPPath As String
        Get
            Return c_ZIPPath
        End Get
        Set(value As String)
            c_ZIPPath = value
        End Set
    End Property
    Public ReadOnly Property IsLoaded As Boolean
        Get
            Return c_IsLoaded
        End Get
    End Property
    Public ReadOnly Property ZIPInfo As ZIPInfo
        Get
            Return c_ZIPInfo
        End Get
    End Property
    Public ReadOnly Property ImageExists As Boolean
        Get
            Return c_ImageExists
        End Get
    End Property
    Public ReadOnly Property UseFolderName As Boolean
        Get
            Return c_UseFolderName
        End Get
    End Property
    Public ReadOnly Property ImageCount As Integer
        Get
            Return c_ImageCount
        End Get
    End Property

    Public ReadOnly Property SavedImagePath As String
        Get
            Return c_SavedImagePath
        End Get
    End Property

    ''' <summary>
    ''' The index runs from 0 to ImageCount - 1 and is valid only after GetImages has found at least
    ''' one image.
    ''' </summary>
    Default Public ReadOnly Property GetFolderName(ByVal index As Integer) As String
        Get
            Return ImageDim(index).FolderName
        End Get
    End Property


    Public ReadOnly Property GetFileName(ByVal index As Integer) As String
        Get
            Return ImageDim(index).FileName
        End Get
    End Property

    Public ReadOnly Property Ex As Exception
        Get
            Return c_Ex
        End Get
    End Property

    Public Sub New()
        Init()
    End Sub
    ''' <summary>
    ''' Only stores the path; LoadZIP must still be called before the buffer holds anything.
    ''' </summary>
    Public Sub New(FilePath As String)
        Me.New()
        Me.ZIPPath = FilePath
    End Sub

    Private Sub Init()
        c_ZIPPath = ""
        c_IsLoaded = False
        c_ImageExists = False
        c_ImageCount = 0

        c_ZIPInfo.FileName = ""
        c_ZIPInfo.FolderPath = ""
        c_ZIPInfo.FileSize = 0
    End Sub
    Public Function LoadZIP(FilePath As String) As Boolean
        Me.ZIPPath = FilePath
        Return LoadZIP()
    End Function
    ''' <summary>
    ''' Returns True once the whole file is in buf; any failure, including a missing file, returns
    ''' False and leaves the exception in Ex.
    ''' </summary>
    Public Function LoadZIP() As Boolean

        Try
            If (Not System.IO.File.Exists(Me.ZIPPath)) Then
                Throw New System.IO.FileNotFoundException("ファイル【" & Me.ZIPPath & "】が見つかりません")
            End If
            Dim index, chunk As Integer
            Dim fs As New System.IO.FileStream(Me.ZIPPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' CInt throws for a file longer than Integer.MaxValue bytes, which the Catch turns
            ' into a False result.
            fileSize = CInt(fs.Length)
            ReDim buf(0 To fileSize - 1)
            Dim remain As Integer = fileSize
            ' Read may return fewer bytes than asked, so index and remain advance by the count
            ' actually read, at most 1 MiB per call.
            index = 0
            'データ全体を取得するまでデータを取得し続ける
            Do Until remain <= 0
                'データを取得する
                chunk = fs.Read(buf, index, Math.Min(1024 * 1024, remain))
                'データを取得した分移動する
                index = index + chunk
                'データを取得した分減らす
                remain = remain - chunk
            Loop
            fs.Close()

            ' Drops any header table from an earlier load, so GetFileHeader must run again after
            ' each LoadZIP.
            zfi = Nothing

            Dim fi As New System.IO.FileInfo(ZIPPath)
            c_ZIPInfo.FileName = fi.Name
            c_ZIPInfo.FolderPath = fi.DirectoryName
            c_IsLoaded = True

            Return True
        Catch ex As Exception
            c_Ex = ex
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Walks buf from the start, recording each local header's start, flags check, compression,
    ''' name and extra length, and stops at the first central directory record. Returns True when at
    ''' least one entry was found; returns False with no exception in Ex when none was.
    ''' </summary>
    Public Function GetFileHeader() As Boolean
        Try
            Dim i, j, k As Integer
            Dim header As Byte()
            Dim ten As Integer
            Dim strHex As String
            Dim length As Integer
            k = 0
            strHex = ""
            length = 0

            ' The table starts with 1025 slots and grows by 1024 whenever k passes its upper
            ' bound.
            ReDim zfi.Header(1024)
            For i = 0 To UBound(buf)
                j = i
                'ZIPヘッダーの終端を捜します
                Do
                    ' Reaching the central directory ends the scan, and the last entry's length
                    ' runs up to this signature.
                    If buf(j) = &H50 AndAlso buf(j + 1) = &H4B AndAlso buf(j + 2) = &H1 AndAlso buf(j + 3) = &H2 Then
                        'ヘッダーの終端

                        zfi.Header(k - 1).Length = j - zfi.Header(k - 1).Start
                        Exit For
                    End If
                    If buf(j) = &H50 AndAlso buf(j + 1) = &H4B AndAlso buf(j + 2) = &H3 AndAlso buf(j + 3) = &H4 Then
                        ' A header is accepted only when the byte after the signature is 0A, 14 or
                        ' 2D; other matches of the signature are skipped as data.
                        If buf(j + 4) = &HA OrElse buf(j + 4) = &H14 OrElse buf(j + 4) = &H2D Then
                            If k <> 0 Then
                                ' An entry's length runs from its header start up to and including
                                ' the byte before the next header. Example: headers at 100 and 400
                                ' give Length 300.
                                zfi.Header(k - 1).Length = j - zfi.Header(k - 1).Start
                            End If
                            zfi.Header(k).Start = j
                            Exit Do
                        End If
                    End If

                    j = j + 1
                Loop
                ' The outer loop continues from the header just found, not from where the inner
                ' search began.
                i = j
                ten = j + 4

                Select Case HF(buf(ten))
                    Case "0A"
                    Case "14"
                    Case "2D"
                    Case Else
                        'Windows Media Playerで書き込まれたZIPファイルである
                        Throw New Exception("ZIPファイルが破損しています")
                End Select

                ' The flag field is at offsets 6 and 7; the bytes are swapped so the byte at
                ' offset 7 comes first before ConvByteDigits, and the 16th character of the result
                ' decides rejection.
                ten = j + 6
                header = New Byte() {buf(ten + 1), buf(ten)}

                strHex = ConvByteDigits(header)

                If (Mid$(strHex, 16, 1) = "1") Then
                    'パスワードで保護されている
                    Throw New Exception("パスワード保護されたZIPファイルはインポート出来ません")
                End If

                ' Only the byte at offset 8 of the compression field is read; 00 and 08 are the
                ' only values accepted.
                ten = j + 8


                Select Case HF(buf(ten))
                    Case "00"
                        zfi.Header(k).Compression = "None"

                    Case "08"
                        zfi.Header(k).Compression = "Deflate"

                    Case Else
                        Throw New Exception("ZIPファイルが破損しているか、Deflate圧縮以外の形式です")
                End Select

                ' Only the byte at offset 26 is read, so the name length taken is 0 to 255.
                ten = j + 26

                length = CInt(buf(ten))
                ten = j + 28


                ' The byte at offset 28 is kept as NamePadding so GetImages can step over the
                ' extra field to the entry data.
                zfi.Header(k).NamePadding = buf(ten)
                ten = j + 30


                Dim buf2() As Byte
                ReDim buf2(0 To length - 1)
                Array.Copy(buf, ten, buf2, 0, length)
                ' The name bytes, which start at offset 30, are decoded with Encoding.Default.
                zfi.Header(k).FileName = System.Text.Encoding.Default.GetString(buf2)
                zfi.Header(k).FileNameStart = ten
                zfi.Header(k).FileNameLength = length
                k = k + 1
                If UBound(zfi.Header) < k Then
                    ReDim Preserve zfi.Header(0 To UBound(zfi.Header) + 1024)
                End If
                ' i is set to the last name byte so Next moves to the byte just after the name,
                ' where the search for the next header resumes.
                i = ten + length - 1
            Next i

            ' The table is trimmed to the k entries actually found.
            If k <> 0 Then
                ReDim Preserve zfi.Header(0 To k - 1)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            c_Ex = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps only entries accepted by CheckFile, splits their names into folder and file parts, and
    ''' works out where each entry's data lies in buf. Returns True even when no image is found;
    ''' failures return False without setting Ex.
    ''' </summary>
    Public Function GetImages() As Boolean
        Try

            Dim tmps As String
            c_ImageCount = 0
            ' 2049 slots are made up front, trimmed to the real count at the end.
            ReDim ImageDim(2048)
            c_ImageExists = False
            For j As Integer = 0 To UBound(zfi.Header)
                With zfi.Header(j)
                    'ファイル名をチェック
                    If CheckFile(.FileName, False) = True Then
                        'フォルダに入ってた場合
                        If InStr(.FileName, "/") > 0 Then
                            If Left(.FileName, 1) <> "/" Then
                                ImageDim(c_ImageCount).FolderName = Mid$(.FileName, 1, InStr(.FileName, "/") - 1)
                            Else
                                ImageDim(c_ImageCount).FolderName = ""
                            End If
                            tmps = Mid$(.FileName, InStr(.FileName, "/") + 1)

                            If InStrRev(tmps, "/") > 0 Then
                                tmps = "[" & Mid$(tmps, 1, InStrRev(tmps, "/") - 1) & "]" & Mid$(tmps, InStrRev(tmps, "/") + 1)
                            End If
                            ' Each backslash becomes "][", so for example "x\y.jpg" becomes
                            ' "x][y.jpg".
                            tmps = Replace(tmps, "\", "][")
                            ' InStr returns a position, so any nonzero result counts as True;
                            ' "a¥b.jpg" becomes "[a]b.jpg".
                            If (InStr(tmps, "¥")) Then
                                tmps = "[" & Replace(tmps, "¥", "]")
                            End If
                            ImageDim(c_ImageCount).FileName = tmps
                        ElseIf (InStr(.FileName, "\")) Then
                            ImageDim(c_ImageCount).FileName = Mid$(.FileName, InStrRev(.FileName, "\") + 1)
                        Else
                            ImageDim(c_ImageCount).FileName = .FileName
                        End If
                        ImageDim(c_ImageCount).Compression = .Compression
                        If .Compression = "None" Then
                            ' Stored data begins after the name and extra field. Example: header
                            ' at 100 with Length 300, name at 130 of length 10 with padding 0,
                            ' gives Start 140 and Length 260.
                            ImageDim(c_ImageCount).Start = .FileNameStart + .FileNameLength + .NamePadding
                            ' The end stays where GetFileHeader put it, at the next header or at
                            ' the central directory.
                            ImageDim(c_ImageCount).Length = (.Start + .Length) - ImageDim(c_ImageCount).Start
                        Else
                            ' Deflate data, like stored data, begins after the name and extra
                            ' field.
                            ImageDim(c_ImageCount).Start = .FileNameStart + .FileNameLength + .NamePadding
                            ImageDim(c_ImageCount).Length = (.Start + .Length) - ImageDim(c_ImageCount).Start
                        End If
                        c_ImageCount = c_ImageCount + 1
                    End If
                End With
            Next
            ' No images still counts as success; callers check ImageExists before using ImageDim.
            If c_ImageCount = 0 Then
                ImageDim = Nothing

                c_ImageExists = False


            Else
                ReDim Preserve ImageDim(0 To c_ImageCount - 1)
                c_ImageExists = True

            End If
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Shows the import dialog previewing the first image, so it reads ImageDim(0) and needs
    ''' GetImages to have found an image. On OK it stores the folder name choice and clears the
    ''' remembered shift.
    ''' </summary>
    Public Function InitialImageSettings() As Boolean

        c_SavedImagePath = ""
        SavedAutoNo = 0

        '「〜 の画像を開きます」の設定を行う
        Dim ZII As New ZIPImportOption
        With ZII
            ' Removes ".zip" in any letter case wherever it occurs in the name, for example
            ' "Trip.ZIP" gives "Trip".
            .ZipFileName = Replace(Me.ZIPInfo.FileName, ".zip", "", 1, -1, vbTextCompare)
            .PreviewAlbumName = ImageDim(0).FolderName
            .PreviewFileName = ImageDim(0).FileName
        End With

        If ZII.ShowDialog = Windows.Forms.DialogResult.OK Then
            c_UseFolderName = ZII.isUseFolderName
            ' -1 means no known shift, so the next SaveImage that needs one searches from shift 1.
            si = -1
            Return True
        Else
            Return False

        End If

    End Function
    ''' <summary>
    ''' Byte shift from an entry's Start at which decompression last produced a readable bitmap, or
    ''' -1 when none is known; it carries over between SaveImage calls.
    ''' </summary>
    Dim si As Integer
    ''' <summary>
    ''' Writes entry Index into SaveFolderPath under its FileName and confirms the result opens as a
    ''' bitmap. If the first attempt fails, it retries decompression from Start plus a remembered
    ''' shift, then tries shifts 1 through 256, keeping the first shift that gives a readable
    ''' bitmap. Returns False on any failure that gets past these retries.
    ''' </summary>
    Public Function SaveImage(ByVal Index As Integer, ByVal SaveFolderPath As String) As Boolean
        Try

            c_SavedImagePath = ""
            Dim fileName As String
            Dim SaveFile As System.IO.FileStream
            fileName = ImageDim(Index).FileName
            ' The destination is built from the entry name, so it is checked to resolve inside the
            ' chosen folder before any file is created.
            If Not IsInsideFolder(SaveFolderPath, SaveFolderPath & "/" & fileName) Then
                Throw New System.IO.IOException("保存先フォルダの外には保存できません")
            End If
            Dim compstream As System.IO.Compression.DeflateStream
            Dim stream As System.IO.MemoryStream
            ' The stream is a window over buf covering only this entry's data.
            stream = New System.IO.MemoryStream(buf, ImageDim(Index).Start, ImageDim(Index).Length)
            If ImageDim(Index).Compression = "Deflate" Then
                compstream = New System.IO.Compression.DeflateStream(stream, System.IO.Compression.CompressionMode.Decompress)
            End If

            Dim sBuf As Byte()
            Dim i, j, l, rCount As Integer
            Try


                SaveFile = New System.IO.FileStream(SaveFolderPath & "/" & fileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                ' The bound 1048576 gives a buffer of 1048577 bytes.
                ReDim sBuf(0 To 1048576)

                Do  '正常終了するまで繰り返し 
                    'バイナリモードでデータ読み込み 
                    If ImageDim(Index).Compression = "Deflate" Then
                        l = compstream.Read(sBuf, 0, sBuf.Length)
                    Else
                        l = stream.Read(sBuf, 0, sBuf.Length)
                    End If
                    If l = 0 Then Exit Do
                    'バイナリモードでデータ書き込み 
                    SaveFile.Write(sBuf, 0, l)

                Loop
                SaveFile.Close()


                ' Loading the written file as a bitmap is the check; if it throws, control goes to
                ' the retry code below.
                Using stream2 As New System.IO.FileStream(SaveFolderPath & "/" & fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Dim imgtest As System.Drawing.Bitmap = System.Drawing.Bitmap.FromStream(stream2)
                    imgtest.Dispose()
                End Using
            Catch ex As Exception
                compstream.Close()
                stream.Close()
                SaveFile.Close()
                j = 0
                ' A shift that worked for an earlier entry is tried first, before the full search.
                If si <> -1 Then


                    SaveFile = New System.IO.FileStream(SaveFolderPath & "/" & fileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                    Try

                        stream = New System.IO.MemoryStream(buf, ImageDim(Index).Start + si, ImageDim(Index).Length)
                        compstream = New System.IO.Compression.DeflateStream(stream, System.IO.Compression.CompressionMode.Decompress)
                        ReDim sBuf(0 To 1048576)
                        i = 0
                        l = 0


                        Do '正常終了するまで繰り返し 
                            'バイナリモードでデータ読み込み
                            rCount = compstream.Read(sBuf, 0, sBuf.Length)
                            l = l + rCount

                            If rCount = 0 Then
                                Exit Do
                            End If

                            'バイナリモードでデータ書き込み 
                            SaveFile.Write(sBuf, 0, rCount)
                            i = i + 1
                        Loop
                    Catch ex2 As Exception
                        ' Decompression errors here are only counted; the bitmap test below
                        ' decides whether this shift is kept.
                        j = j + 1
                    Finally
                        stream.Close()
                        compstream.Close()

                    End Try
                    SaveFile.Close()

                    Using stream2 As New System.IO.FileStream(SaveFolderPath & "/" & fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        Dim imgtest As System.Drawing.Bitmap
                        Try
                            imgtest = System.Drawing.Bitmap.FromStream(stream2)
                            imgtest.Dispose()
                        Catch ex2 As Exception
                            ' The remembered shift did not yield a readable image, so it is
                            ' cleared and the full search below runs.
                            si = -1

                        Finally
                            imgtest = Nothing
                        End Try
                    End Using
                End If

                If si = -1 Then
                    si = 1
                    ' The count starts again here, whatever the remembered shift above counted.
                    j = 0

                    ' Tries shifts 1 through 256, each time rewriting the file from scratch.
                    Do
                        stream = New System.IO.MemoryStream(buf, ImageDim(Index).Start + si, ImageDim(Index).Length)
                        compstream = New System.IO.Compression.DeflateStream(stream, System.IO.Compression.CompressionMode.Decompress)

                        Try
                            ReDim sBuf(0 To 1048576)
                            i = 0
                            l = 0
                            SaveFile = New System.IO.FileStream(SaveFolderPath & "/" & fileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)

                            Do '正常終了するまで繰り返し 
                                'バイナリモードでデータ読み込み
                                rCount = compstream.Read(sBuf, 0, sBuf.Length)
                                l = l + rCount
                                If rCount = 0 Then
                                    Exit Do
                                End If

                                'バイナリモードでデータ書き込み 
                                SaveFile.Write(sBuf, 0, rCount)
                                i = i + 1
                                ' Stops once the output would exceed the archive size; for example
                                ' a 3,000,000 byte archive fails after 3 chunks, since 3 × 1048577
                                ' is larger.
                                If buf.Length < i * sBuf.Length Then
                                    Throw New Exception("ZIP展開再試行エラー")
                                End If
                            Loop
                            SaveFile.Close()
                            ' The output must be longer than the compressed bytes used; for
                            ' example Length 5000 at shift 3 needs more than 4997 bytes.
                            If l <= ImageDim(Index).Length - si Then
                                Throw New Exception("ZIP展開再試行エラー")
                            End If
                            Using stream2 As New System.IO.FileStream(SaveFolderPath & "/" & fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                Dim imgtest As System.Drawing.Bitmap
                                Try
                                    imgtest = System.Drawing.Bitmap.FromStream(stream2)
                                    imgtest.Dispose()
                                    ' Leaving the loop here skips the increment below, so si keeps
                                    ' the working shift for later entries; the Finally still
                                    ' closes both streams.
                                    Exit Do
                                Catch ex2 As Exception
                                    Throw New Exception("ZIP展開再試行エラー")
                                Finally
                                    imgtest = Nothing
                                End Try
                            End Using

                        Catch ex2 As Exception
                            j = j + 1
                        Finally
                            stream.Close()
                            compstream.Close()

                        End Try
                        SaveFile.Close()

                        si = si + 1
                    Loop While si <= 256
                    ' j reaches 256 only when every shift failed, and then si is cleared and the
                    ' save fails.
                    If j = 256 Then
                        si = -1
                        Throw New Exception("ZIP展開再試行エラー")
                    End If
                End If
            End Try

            ' Only Deflate entries have a DeflateStream to close here.
            If ImageDim(Index).Compression = "Deflate" Then
                compstream.Close()
            End If
            stream.Close()
            ' Set only on success; each call clears it first, so it stays empty after a failed
            ' save.
            c_SavedImagePath = SaveFolderPath & "/" & fileName
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    Private Shared Function IsInsideFolder(ByVal folderPath As String, ByVal filePath As String) As Boolean
        ' The trailing "/" stops "C:\pics" from accepting "C:\pics2\a.jpg". The length check
        ' rejects the folder path itself.
        Dim basePath As String = System.IO.Path.GetFullPath(folderPath & "/")
        Dim fullPath As String = System.IO.Path.GetFullPath(filePath)
        Return fullPath.Length > basePath.Length AndAlso fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' Only stores param as the ZIPInfo value and returns True; nothing is written to disk.
    ''' </summary>
    Public Function CreateZIP(param As ZIPInfo) As Boolean
        Try
            c_ZIPInfo = param

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
