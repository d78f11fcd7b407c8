' Reads a whole PDF file into memory and walks its structure by scanning raw bytes, so that
' embedded image streams can be saved again as JPEG files. LoadPDF fills the shared byte buffer
' and the version info, and it resets the cross-reference state. GetXRef then finds the xref table
' by working back from the trailing %%EOF, and fills one XRefDetail per entry plus the trailer's
' object numbers. GetParams reads each object's dictionary lines and flags image objects,
' GetImages turns those into byte ranges, InitialImageSettings asks for quality and size, and
' SaveImage writes one range to disk. Each step reads what the step before it stored, so they must
' run in that order, and throughout, bytes for which CheckNullChar returns True act as token and
' line separators.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports csCore.CoreModules
Imports csCore.ImageModules

''' <summary>
''' Keeps the loaded file and all parsed state in fields, so one instance works on one PDF at a
''' time, and LoadPDF replaces the buffer and the cross-reference data of any earlier file.
''' </summary>
Public Class PDFLib
    Private fileSize As Integer
    ''' <summary>
    ''' Whole file contents; every parser indexes into it by absolute byte offset.
    ''' </summary>
    Private buf() As Byte

    Structure XObjectInfo
        Dim Name As String
        Dim ID As Integer
    End Structure

    ''' <summary>
    ''' Object numbers taken from the trailer dictionary: Root_Id and Info are the first number of
    ''' their "n 0 R" references, and Size is a plain count.
    ''' </summary>
    Structure TrailerInfo
        Dim Root_Id As Integer
        Dim Info As Integer
        Dim Size As Integer
    End Structure

    Structure CatalogInfo
        Dim Type As String
        Dim Pages_Id As Integer
    End Structure

    ''' <summary>
    ''' One page-tree child, identified by its object number; Parent_ID and Contents_ID are object
    ''' numbers that GetKids parses out of that object's dictionary.
    ''' </summary>
    Structure KidsInfo
        Dim ID As Integer

        Dim Type As String
        Dim Parent_ID As Integer
        Dim Resources_ID As Integer
        Dim Contents_ID As Integer
    End Structure

    ''' <summary>
    ''' KidsIds keeps the raw text of the /Kids line, and GetPages splits it into Kids.
    ''' </summary>
    Structure PagesInfo
        Dim Type As String
        Dim KidsIds As String
        Dim Kids() As KidsInfo
        Dim Count As Integer
    End Structure

    Structure ResourcesInfo
        Dim ID As Integer
        Dim XObjects() As XObjectInfo
    End Structure

    ''' <summary>
    ''' One cross-reference entry, stored at the index equal to its object number. Start is the byte
    ''' offset from the table. Length first gets the entry's second column and is later overwritten
    ''' by GetParams with the offset where the object's stream data begins. Flg is the entry's type
    ''' letter.
    ''' </summary>
    Structure XRefDetail
        Dim Start As Integer
        Dim Length As Integer
        Dim Flg As String
        Dim Param() As String
        Dim HasImage As Boolean
    End Structure

    ''' <summary>
    ''' Start is the byte offset of the xref keyword, read from the number before %%EOF; Lv and Rv
    ''' are the two numbers of the subsection header, the first object number and the entry count.
    ''' </summary>
    Structure XRefInfo
        Dim Start As Integer
        Dim Lv As Integer
        Dim Rv As Integer
        Dim Detail() As XRefDetail
        Dim trailer As TrailerInfo
        Dim catalog As CatalogInfo
        Dim pages As PagesInfo
    End Structure

    ''' <summary>
    ''' Shared parse state: GetXRef writes it, every later step reads it, and LoadPDF resets it.
    ''' </summary>
    Private xr As XRefInfo

    ''' <summary>
    ''' Byte ranges of image streams inside buf. GetImages fills it and SaveImage indexes it; it is
    ''' Nothing when no image was found.
    ''' </summary>
    Private ImageDim() As PDFImageInfo

#Region "プロパティ"
    Private c_PDFPath As String
    Public Property PDFPath() As String
        Get
            Return c_PDFPath
        End Get
        Set(Value As String)
            c_PDFPath = Value
        End Set
    End Property

    '読み込み状態
    Private c_IsLoaded As Boolean
    Public ReadOnly Property IsLoaded() As Boolean
        Get
            Return c_IsLoaded
        End Get
    End Property

    '各種情報
    Private c_PDFInfo As PDFInfo
    Public ReadOnly Property PDFInfo() As PDFInfo
        Get
            Return c_PDFInfo
        End Get
    End Property

    'テキスト有無
    Private c_TextExists As Boolean
    Public ReadOnly Property TextExists() As Boolean
        Get
            Return c_TextExists
        End Get
    End Property

    '画像フラグ
    Private c_ImageExists As Boolean
    Public ReadOnly Property ImageExists() As Boolean
        Get
            Return c_ImageExists
        End Get
    End Property

    '画像件数
    Private c_ImageCount As Integer
    Public ReadOnly Property ImageCount() As Integer
        Get
            Return c_ImageCount
        End Get
    End Property

    ''' <summary>
    ''' Full path of the file written by the last successful SaveImage; it is empty after a failed
    ''' save or after InitialImageSettings.
    ''' </summary>
    Private c_SavedImagePath As String
    Public ReadOnly Property SavedImagePath() As String
        Get
            Return c_SavedImagePath
        End Get
    End Property
#End Region

#Region "コンストラクタ"
    Public Sub New()
        Call Init()
    End Sub

    ''' <summary>
    ''' Runs the parameterless constructor first so the defaults from Init are in place before the
    ''' path is set; the file itself is not read until LoadPDF.
    ''' </summary>
    Public Sub New(FilePath As String)
        Me.New()
        Me.PDFPath = FilePath
    End Sub
#End Region

#Region "初期化"
    ''' <summary>
    ''' Puts every public status back to its not-loaded default; the version becomes an empty
    ''' Version, 0.0.
    ''' </summary>
    Private Sub Init()
        c_PDFPath = ""

        c_IsLoaded = False

        c_TextExists = False

        c_ImageExists = False
        c_ImageCount = 0

        c_PDFInfo.FileName = ""
        c_PDFInfo.FolderPath = ""
        c_PDFInfo.FileSize = 0
        c_PDFInfo.Version = New Version
    End Sub
#End Region

#Region "PDF読み込み"
    ''' <summary>
    ''' PDF読み込み
    ''' </summary>
    Public Function LoadPDF(FilePath As String) As Boolean
        ' Sets the path, then hands off to the parameterless overload, so PDFPath keeps the new
        ' value even when loading fails.
        Me.PDFPath = FilePath
        Return LoadPDF()
    End Function

    ''' <summary>
    ''' PDF読み込み
    ''' </summary>
    Public Function LoadPDF() As Boolean
        ' Unlike the parsing steps, this one rethrows errors to the caller instead of returning
        ' False; that includes the not-found case raised just below.
        Try
            If IO.File.Exists(PDFPath) = False Then
                Throw New FileNotFoundException("ファイル【" & PDFPath & "】が見つかりません")
            End If

            'ファイル読み込み
            Dim fs As New IO.FileStream(PDFPath, IO.FileMode.Open, IO.FileAccess.Read)
            fileSize = fs.Length

            ReDim buf(fileSize - 1)
            Dim m_Remaining As Integer = fileSize
            Dim m_pos As Integer = 0
            ' Reads in chunks of at most &H100000 bytes. The loop continues because Read may
            ' return fewer bytes than asked for, and m_pos and m_Remaining track how much of buf
            ' is filled.
            Dim m_Unit As Integer = &H100000
            Do While m_Remaining > 0
                Dim m_Cnt As Integer = fs.Read(buf, m_pos, Math.Min(m_Unit, m_Remaining))
                m_pos += m_Cnt
                m_Remaining -= m_Cnt
            Loop
            fs.Close()

            ' Collects the header characters from offset 0 up to the first separator byte, for
            ' example %PDF-1.7, which GetPDFVersion parses.
            Dim Offset As Integer = 0
            Dim s As Char = ""
            Dim Ver As String = ""
            Do
                If CheckNullChar(buf(Offset)) = True Then
                    Exit Do
                End If
                s = Chr(buf(Offset))
                Ver &= s
                Offset += 1
            Loop

            'xref初期化
            xr = New XRefInfo

            'ファイル情報登録
            Dim fn As New FileInfo(PDFPath)
            c_PDFInfo.FileName = fn.Name
            c_PDFInfo.FolderPath = fn.DirectoryName

            c_PDFInfo.Version = GetPDFVersion(Ver)


            ' IsLoaded only means the bytes and the header were read; no structure has been parsed
            ' at this point.
            c_IsLoaded = True

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "トレーラー取得"
    ''' <summary>
    ''' Parses the cross-reference table and the trailer from buf, which LoadPDF must have filled.
    ''' Any exception, including the corruption errors thrown inside, makes this return False and
    ''' leaves xr partly filled.
    ''' </summary>
    Public Function GetXRef() As Boolean
        Try
            Dim Offset As Integer = 0
            Dim xrStart As Integer = 0
            Dim s As Char = ""
            Dim Ver As String = ""

            '0x25 0x25 0x45 0x4F ... EOF
            '末尾からのオフセットをさかのぼり、"%%EOF"を探す
            Offset = buf.Length - 1
            ' Walks backwards and prepends each non-separator character. As soon as five are
            ' collected they must spell %%EOF, so the file may end only with separator bytes after
            ' that marker. xrStart ends on the first '%'.
            Do While Offset >= 0
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver = s & Ver
                    If Len(Ver) >= 5 Then
                        If Ver = "%%EOF" Then
                            xrStart = Offset
                            Exit Do
                        End If
                        Throw New Exception("PDFファイルが破損しています")
                    End If
                End If
                Offset -= 1
            Loop

            '0x46 0x0D 0x0A xrefStartPos 0x0D 0x0A 0x25 0x25 0x45 0x4F 0x46
            '末尾から２番めの数字がxrefの開始位置
            s = ""
            Ver = ""
            Offset = xrStart - 1
            ' Prepends digits while the text stays numeric. For a tail of startxref, 12345, %%EOF
            ' it collects 5, 45 … 12345; adding the 'f' of startxref makes the text non-numeric,
            ' so the first character is cut off and 12345 remains.
            Do While Offset >= 0
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver = s & Ver    'xrefStartPos & 0x０D 0x0A 0x25 0x25 0x45 0x46

                    If IsNumeric(Ver) = False Then
                        Ver = Mid(Ver, 2)   'xrefStartPos
                        Exit Do
                    End If
                End If
                Offset -= 1
            Loop

            ' Offset in buf of the xref keyword. Every later step builds on it, so a wrong number
            ' here shifts the whole table parse.
            xr.Start = CInt(Ver)

            'xref
            '">>" & 0x0D 0x0A
            'startobj 0x0D 0x0A
            '"xref" 0x0D 0x0A
            '   0x30 0x20 ...  0x6C 0x20 遊離オブジェクト
            '   1件あたり20バイト（行末は 0x20 0x0D 0x0A,0x20 0x0A）
            '   xrefのレコード数："xref" から２行目のスペース区切り２つ目の数字
            s = ""
            Ver = ""
            Dim Cnt As Integer = 1
            ' xr.Start + 5 skips "xref" and the byte after it, landing on the subsection header.
            For Offset = (xr.Start + 5) To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s

                    ' A space ends the first header number, kept in Lv, and the first separator
                    ' byte ends the second, the entry count kept in Rv. For a header "0 99"
                    ' followed by a line break, Lv is 0 and Rv is 99.
                    If s = " " Then
                        Select Case Cnt
                            Case 1
                                xr.Lv = CInt(Trim(Ver)) 'xref index
                        End Select

                        s = ""
                        Ver = ""
                        Cnt += 1
                    End If
                Else
                    xr.Rv = CInt(Trim(Ver)) 'xref length

                    'xref 部分の終端位置（trailer部開始位置）
                    xrStart = Offset + 1
                    Exit For
                End If
            Next

            '遊離オブジェクトリストを作成
            Dim DetailCnt As Integer
            s = ""
            Ver = ""
            Cnt = 1
            DetailCnt = 0
            ReDim xr.Detail(DetailCnt)
            ' Each entry reads as offset, space, second number, space, flag letter, and Cnt counts
            ' which space-delimited field is being read. Slot indices match object numbers only
            ' because slots are appended in table order starting at 0, and later steps look
            ' entries up as Detail(object number).
            For Offset = xrStart To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s

                    If Cnt = 3 Then
                        ' When the flag letter is followed directly by a separator instead of a
                        ' space, the space branch below never sees it, so the flag is stored here
                        ' and the field counter is reset.
                        If buf(Offset + 1) <> 32 AndAlso CheckNullChar(buf(Offset + 1)) = True Then
                            xr.Detail(DetailCnt).Flg = Trim(Ver)

                            'リセット
                            s = ""
                            Ver = ""
                            Cnt = 1
                        End If
                    End If

                    If s = " " Then
                        Select Case Cnt
                            Case 1
                                xr.Detail(DetailCnt).Start = CInt(Trim(Ver))
                            Case 2
                                xr.Detail(DetailCnt).Length = CInt(Trim(Ver))
                            Case 3
                                xr.Detail(DetailCnt).Flg = Trim(Ver)

                        End Select

                        s = ""
                        Ver = ""
                        Cnt += 1
                    End If
                Else
                    ' Every separator byte opens a new slot, unless the byte after it is 't',
                    ' which is taken as the start of the trailer keyword and ends the table.
                    xrStart = Offset + 1

                    If Chr(buf(xrStart)) = "t" Then
                        Exit For
                    End If

                    DetailCnt += 1
                    ReDim Preserve xr.Detail(DetailCnt)

                    Cnt = 1
                End If
            Next

            '"capXRefEOFPos" & 0x0D 0x0A
            '"trailer" & 0x0D 0x0A
            '<</Root 1 0 R /Info 98 0 R /Size 99
            '/ID [<8600BF53EC67C1FE6CDF73067111CAF4> <8600BF53EC67C1FE6CDF73067111CAF4>]>>
            '
            'XREF部分の終端位置（次の"trailer"）を探す
            s = ""
            Ver = ""
            ' Collects characters until they spell trailer. If a separator comes first, the
            ' expected layout is missing and the file is reported as corrupt.
            For Offset = xrStart To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s

                    If Ver = "trailer" Then
                        ' Skips the one byte after the keyword's last letter.
                        xrStart = Offset + 2
                        Exit For
                    End If
                Else
                    Throw New Exception("PDFファイルが破損しています")
                End If
            Next

            '<<　～　>>までに空白文字を２つ入れる（後に検索するため　<<  Text  >>）
            s = ""
            Ver = ""
            Dim FileEOFPos As String = ""
            Dim StartPos As Integer = -1
            Dim EndPos As Integer = -1
            ' Ver gathers the dictionary text, while FileEOFPos holds only the current
            ' space-delimited token. Because of that, << and >> are recognised only at the start
            ' of a token, and the scan stops at the first >> found that way.
            For Offset = xrStart To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    FileEOFPos &= s

                    If s = " " Then FileEOFPos = ""
                    If FileEOFPos = "<<" Then
                        StartPos = Offset + 3
                    End If
                    If FileEOFPos = ">>" Then
                        EndPos = Offset - 1
                        Exit For
                    End If
                Else
                    ' Separators become spaces, so a value at the end of a line is still followed
                    ' by a space; the "up to the next space" cuts below depend on this.
                    Ver &= " "
                    FileEOFPos &= " "
                End If
            Next

            ' Only checks that either marker was found; the key searches below read the collected
            ' text, not these positions.
            If StartPos = -1 AndAlso EndPos = -1 Then
                Throw New Exception("PDFファイルが破損しています")
            Else
                FileEOFPos = Ver
            End If

            'trailer情報（Root Id）
            s = ""
            Ver = ""
            Cnt = 0
            ' Takes the text after /Root, trims it and cuts it at the first space. For "<< /Root 1
            ' 0 R /Info 98 0 R /Size 99 " this gives Root_Id = 1, and the same cut gives Info = 98
            ' and Size = 99. A missing key counts as corruption.
            If InStr(FileEOFPos, "/Root", CompareMethod.Binary) > 0 Then
                Ver = Mid(FileEOFPos, InStr(FileEOFPos, "/Root", CompareMethod.Binary) + Len("/Root"))
                Ver = Trim(Ver)
                Ver = Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)

                xr.trailer.Root_Id = CInt(Trim(Ver))
            Else
                'エラー
                Throw New Exception("PDFファイルが破損しています")
            End If

            'trailer情報（Info）
            s = ""
            Ver = ""
            Cnt = 0
            If InStr(FileEOFPos, "/Info", CompareMethod.Binary) > 0 Then
                Ver = Mid(FileEOFPos, InStr(FileEOFPos, "/Info", CompareMethod.Binary) + Len("/Info"))
                Ver = Trim(Ver)
                Ver = Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)

                xr.trailer.Info = CInt(Trim(Ver))
            Else
                'エラー
                Throw New Exception("PDFファイルが破損しています")
            End If

            'trailer情報（Size）
            s = ""
            Ver = ""
            Cnt = 0
            ' Size is a plain number, so the space after it ends it; that space may be one made
            ' from a separator byte.
            If InStr(FileEOFPos, "/Size", CompareMethod.Binary) > 0 Then
                Ver = Mid(FileEOFPos, InStr(FileEOFPos, "/Size", CompareMethod.Binary) + Len("/Size"))
                Ver = Trim(Ver)
                Ver = Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)

                xr.trailer.Size = CInt(Trim(Ver))
            Else
                'エラー
                Throw New Exception("PDFファイルが破損しています")
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "パラメータ取得"
    ''' <summary>
    ''' Needs the entries from GetXRef. For each object from 1 up, it reads the raw text from the
    ''' object's offset to its stream or endobj keyword, splits that text into lines for Param,
    ''' records where stream data starts and flags image objects. Object 0 is skipped because the
    ''' PDF format reserves it as the head of the free list. Any exception returns False and leaves
    ''' the later entries unprocessed.
    ''' </summary>
    Public Function GetParams() As Boolean
        Try
            Dim Offset As Integer
            Dim s As Char
            Dim Ver, ParamStr As String
            Dim EndPos As Integer
            Dim Flg As Integer

            For Idx As Integer = 1 To xr.Detail.Count - 1
                Offset = xr.Detail(Idx).Start

                s = ""
                Ver = ""
                ParamStr = ""
                Flg = 0

                Dim aryMap(0) As String
                ' Separator bytes become line breaks in ParamStr, while Ver holds only the current
                ' line and is cleared at each separator.
                For Offset = Offset To buf.Length - 1
                    s = Chr(buf(Offset))

                    If CheckNullChar(buf(Offset)) = True Then
                        ParamStr &= vbCrLf
                    Else
                        ParamStr &= s
                    End If

                    'コンテンツ間に改行を挿入
                    If Offset <> 0 AndAlso buf(Offset - 1) = 62 AndAlso buf(Offset) = 62 Then
                        If CheckNullChar(buf(Offset + 1)) = False Then ParamStr &= vbCrLf
                    End If

                    If CheckNullChar(buf(Offset)) = False Then
                        Ver &= s
                        ' endobj ends the object only when it begins a line; stream is also caught
                        ' at the end of a line such as ">>stream". EndPos is two bytes past the
                        ' keyword's last letter, which skips one separator, and it becomes the
                        ' start of the stream data.
                        If Ver = "endobj" Then
                            EndPos = Offset + 2
                            Exit For
                        ElseIf Ver = "stream" Then
                            EndPos = Offset + 2
                            Exit For
                        ElseIf Right(Ver, 6) = "stream" Then
                            EndPos = Offset + 2
                            Exit For
                        End If
                    Else
                        Ver = ""
                    End If
                Next

                If Right(ParamStr, 2) = ">>" Then
                    ParamStr = Mid(ParamStr, 1, Len(ParamStr) - 2)
                End If

                ' For the lines "5 0 obj", "<</Subtype /Image /Length 1234>>", "stream", the split
                ' gives three elements. Dropping the last and then the first leaves one line,
                ' which becomes "/Subtype /Image /Length 1234>>" once << is removed.
                aryMap = Split(ParamStr, vbCrLf)
                ' Drops the line that holds the stop keyword.
                ReDim Preserve aryMap(UBound(aryMap) - 1)
                ' A >> standing alone on a line only closes the dictionary and carries no key.
                If aryMap(UBound(aryMap)) = ">>" Then
                    ReDim Preserve aryMap(UBound(aryMap) - 1)
                End If

                ' Copies every line except the first, which is the object's "n 0 obj" header.
                Dim aryParams() As String = New String(UBound(aryMap) - 1) {}
                Array.Copy(aryMap, 1, aryParams, 0, aryMap.Length - 1)

                aryParams(0) = Replace(aryParams(0), "<<", "")

                ' Length is reused here as the offset where stream data begins, and GetImages
                ' takes it as the image start.
                xr.Detail(Idx).Length = EndPos
                xr.Detail(Idx).Param = aryParams
                xr.Detail(Idx).HasImage = False
                For Each p As String In aryParams
                    If InStr(p, "/Subtype /Image", CompareMethod.Binary) > 0 Then
                        xr.Detail(Idx).HasImage = True
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "イメージ取得"
    ''' <summary>
    ''' Needs GetParams to have run. For each image object it reads the stream byte count from the
    ''' /Length line and pairs it with the data start stored by GetParams, filling ImageDim and
    ''' ImageCount. Image objects without a usable length are left out, so ImageDim indices do not
    ''' follow object numbers.
    ''' </summary>
    Public Function GetImages() As Boolean
        Try
            Dim Length As Integer
            Dim WK As String

            c_ImageCount = 0
            ' Room for 2049 entries, trimmed at the end to the number actually found.
            ReDim ImageDim(2048)
            c_ImageExists = False

            For Idx As Integer = 1 To xr.Detail.Count - 1
                If xr.Detail(Idx).HasImage = True Then
                    Length = 0
                    For i As Integer = 0 To xr.Detail(Idx).Param.Count - 1
                        If InStr(xr.Detail(Idx).Param(i), "/Length", CompareMethod.Binary) > 0 Then
                            WK = xr.Detail(Idx).Param(i)
                            ' Takes the text after the last /Length in the line, where 7 is the
                            ' key's length, removes >> and trims it, so "/Length 1234>>" gives
                            ' 1234. If another key follows, the text is cut at the next slash.
                            WK = Mid(WK, InStrRev(WK, "/Length", -1, CompareMethod.Binary) + 7)
                            WK = Replace(WK, ">>", "")
                            WK = Trim(WK)

                            If InStr(WK, "/", CompareMethod.Binary) > 0 Then
                                WK = Mid(WK, 1, InStr(WK, "/", CompareMethod.Binary) - 1)
                            End If

                            If IsNumeric(WK) = True Then
                                Length = Val(WK)
                            Else
                                '参照こみの数値
                                WK = Mid(WK, 1, InStr(WK, " ", CompareMethod.Binary) - 1)
                                ' A non-numeric value is read as an indirect reference such as "12
                                ' 0 R". The number before the first space picks the object, and
                                ' that object's first Param line is read as the length; for "12 0
                                ' obj", "1234", "endobj", that line is 1234.
                                Length = Val(xr.Detail(Val(WK)).Param(0))
                            End If
                            Exit For
                        End If
                    Next


                    ' Only positive lengths produce an entry.
                    If Length > 0 Then
                        ImageDim(c_ImageCount).Start = xr.Detail(Idx).Length
                        ImageDim(c_ImageCount).Length = Length
                        c_ImageCount += 1
                    End If
                End If
            Next

            ' With no images, ImageDim becomes Nothing and SaveImage has nothing to index;
            ' otherwise the array is trimmed to exactly ImageCount entries.
            If c_ImageCount = 0 Then
                ImageDim = Nothing
                c_ImageExists = False
            Else
                ReDim Preserve ImageDim(c_ImageCount - 1)
                c_ImageExists = True
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Output settings that InitialImageSettings fills and SaveImage reads; they keep their
    ''' previous values, or Nothing, if the dialog is cancelled.
    ''' </summary>
    Private eps As EncoderParameters

    Private ep As EncoderParameter

    Private ici As ImageCodecInfo

    Private zoom As Integer

    ''' <summary>
    ''' Running number added to saved file names; InitialImageSettings resets it.
    ''' </summary>
    Private SavedAutoNo As Integer

    ''' <summary>
    ''' Must run before SaveImage. Only when the options dialog returns OK does it build a single
    ''' quality parameter, store the size percentage and take the encoder from
    ''' ImageModules.GetEncoderJpeg. The counter and the last saved path are reset even when the
    ''' dialog is cancelled.
    ''' </summary>
    Public Function InitialImageSettings() As Boolean
        c_SavedImagePath = ""
        SavedAutoNo = 0

        Dim frmImportOption As New PDFImportOption()
        If frmImportOption.ShowDialog() = Windows.Forms.DialogResult.OK Then
            eps = New EncoderParameters(1)
            ep = New EncoderParameter(Encoder.Quality, frmImportOption.FileQuality)
            eps.Param(0) = ep

            zoom = frmImportOption.PictureSize

            ici = ImageModules.GetEncoderJpeg()

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Jpegとして保存
    ''' </summary>
    Public Function SaveImage(Index As Integer, SaveFolderPath As String, Optional AutoReNo As Boolean = True) As Boolean
        ' Saves image Index from ImageDim as a .jpg file in SaveFolderPath, joining the parts with
        ' "/". The stream bytes go to Image.FromStream exactly as they sit in the file, so
        ' decoding works only when they are already in a format GDI+ can read. Any failure returns
        ' False and leaves SavedImagePath empty.
        Try
            c_SavedImagePath = ""

            ' The counter is raised before it is used, so the first name ends in 0001; with
            ' AutoReNo False the previous number is used again.
            If AutoReNo = True Then
                SavedAutoNo += 1
            End If
            ' ".pdf" is removed without regard to case, so "Scan.PDF" with counter 3 gives
            ' "Scan0003.jpg".
            Dim FileName As String = Replace(Me.PDFInfo.FileName, ".pdf", "", , , CompareMethod.Text) & Format(SavedAutoNo, "0000") & ".jpg"
            ' Wraps the slice of buf directly, from the data start for Length bytes, without
            ' copying it.
            Dim ms As New IO.MemoryStream(buf, ImageDim(Index).Start, ImageDim(Index).Length)
            Dim img As Image = Image.FromStream(ms)

            ' At 100 percent the decoded image is encoded as it is; any other value redraws it at
            ' the scaled size first.
            If zoom = 100 Then
                img.Save(SaveFolderPath & "/" & FileName, ici, eps)
            Else
                ' The scaled size is a Double product converted to Integer, so a 1000 x 600 image
                ' at zoom 50 becomes 500 x 300.
                Dim cw As Integer = img.Width * (zoom / 100),
                            ch As Integer = img.Height * (zoom / 100)
                Dim ibuf As Bitmap = New Bitmap(cw, ch)
                Dim g As Graphics = Graphics.FromImage(ibuf)
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.DrawImage(img, 0, 0, cw, ch)
                g.Dispose()
                g = Nothing

                ibuf.Save(SaveFolderPath & "/" & FileName, ici, eps)
                Call ImageClose(ibuf)
            End If

            ' The source stream and the image are released only after the file is saved.
            ms.Close()
            Call ImageClose(CType(img, Drawing.Bitmap))

            c_SavedImagePath = SaveFolderPath & "/" & FileName

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Catalog取得"
    ''' <summary>
    ''' Reads the catalog object whose number is the trailer's Root_Id. It expects the header line,
    ''' then a line that is exactly &lt;&lt;, then one key per line: the line after &lt;&lt; gives
    ''' Type, and the line after that is expected to hold the /Pages reference. The buf parameter
    ''' hides the field of the same name.
    ''' </summary>
    Private Function GetCatalog(buf() As Byte) As Boolean
        Try
            Dim Offset As Integer
            Dim s As Char
            Dim Ver As String
            Dim EndPos As Integer
            Dim Flg As Integer

            Offset = xr.Detail(xr.trailer.Root_Id).Start

            '空白を発見
            EndPos = 0
            s = ""
            Ver = ""
            For Offset = Offset To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                Else
                    EndPos = Offset + 1
                    Exit For
                End If
            Next


            '　<< の位置を検索
            s = ""
            Ver = ""
            For Offset = EndPos To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    If Ver = "<<" Then
                        ' Offset + 3 steps over the second '<' and the two bytes after it, which
                        ' assumes << is followed by a two-byte line break, so the next scan starts
                        ' on the first key line.
                        EndPos = Offset + 3
                        Exit For
                    End If
                Else
                    Throw New Exception("PDFファイルが破損しています")
                End If
            Next

            '/Type　取得
            s = ""
            Ver = ""
            Flg = 0
            For Offset = EndPos To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    If Flg = 0 Then
                        ' Once the key matches, Offset += 1 skips the space after it and the value
                        ' runs to the end of the line: "/Type /Catalog" gives "/Catalog".
                        If Trim(Ver) = "/Type" Then
                            Ver = ""
                            Offset += 1
                            Flg = 1
                        End If
                    End If
                Else
                    xr.catalog.Type = Trim(Ver)
                    EndPos = Offset + 1
                    Exit For
                End If
            Next

            '/Pages　取得
            s = ""
            Ver = ""
            Flg = 0
            For Offset = EndPos To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    If Flg = 0 Then
                        If Trim(Ver) = "/Pages" Then
                            Ver = ""
                            Offset += 1
                            Flg = 1
                        End If
                    End If
                Else
                    ' "/Pages 2 0 R" gives 2, the number before the first space of the value.
                    xr.catalog.Pages_Id = CInt(Trim(Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)))
                    EndPos = Offset + 1
                    Exit For
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Pages取得"
    ''' <summary>
    ''' Uses the same line-by-line layout as GetCatalog, starting at the object numbered Pages_Id.
    ''' It reads Type, the raw /Kids line and Count from consecutive lines, then splits the kids
    ''' list into object numbers.
    ''' </summary>
    Private Function GetPages(buf() As Byte) As Boolean
        Try
            Dim Offset As Integer
            Dim s As Char
            Dim Ver As String
            Dim EndPos As Integer
            Dim Flg As Integer

            Offset = xr.Detail(xr.catalog.Pages_Id).Start

            '空白を発見
            EndPos = 0
            s = ""
            Ver = ""
            For Offset = Offset To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                Else
                    EndPos = Offset + 1
                    Exit For
                End If
            Next


            '　<< の位置を検索
            s = ""
            Ver = ""
            For Offset = EndPos To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    If Ver = "<<" Then
                        EndPos = Offset + 3
                        Exit For
                    End If
                Else
                    Throw New Exception("PDFファイルが破損しています")
                End If
            Next

            '/Type　取得
            s = ""
            Ver = ""
            Flg = 0
            For Offset = EndPos To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    If Flg = 0 Then
                        If Trim(Ver) = "/Type" Then
                            Ver = ""
                            Offset += 1
                            Flg = 1
                        End If
                    End If
                Else
                    xr.pages.Type = Trim(Ver)
                    EndPos = Offset + 1
                    Exit For
                End If
            Next

            '/Kids　取得
            s = ""
            Ver = ""
            Flg = 0
            For Offset = EndPos To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    If Flg = 0 Then
                        If Trim(Ver) = "/Kids" Then
                            Ver = ""
                            Offset += 1
                            Flg = 1
                        End If
                    End If
                Else
                    ' Keeps the whole rest of the line, brackets included, for example "[3 0 R 4 0
                    ' R ]".
                    xr.pages.KidsIds = Trim(Ver)
                    EndPos = Offset + 1
                    Exit For
                End If
            Next

            '/Count　取得
            s = ""
            Ver = ""
            Flg = 0
            For Offset = EndPos To buf.Length - 1
                If CheckNullChar(buf(Offset)) = False Then
                    s = Chr(buf(Offset))
                    Ver &= s
                    If Flg = 0 Then
                        If Trim(Ver) = "/Count" Then
                            Ver = ""
                            Offset += 1
                            Flg = 1
                        End If
                    End If
                Else
                    ' Val reads only the leading digits, so characters after the number do not
                    ' make the conversion throw.
                    xr.pages.Count = Val(Trim(Ver))
                    EndPos = Offset + 1
                    Exit For
                End If
            Next

            'Kids情報取得（[ y 0 R z 1 R s 2 R]）
            Flg = 0
            Ver = xr.pages.KidsIds
            Ver = Replace(Ver, "[", "")
            Ver = Replace(Ver, "]", "")
            ' Consumes the list three space-separated tokens at a time (number, generation, R) and
            ' keeps the first of each group: "3 0 R 4 0 R " gives IDs 3 and 4. Each group must be
            ' followed by a space for the text to shrink to empty and end the loop.
            Do While Len(Ver) <> 0
                Offset = CInt(Val(Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)))
                ' Grows the array by one slot per kid, so Kids stays Nothing when the list is
                ' empty.
                ReDim Preserve xr.pages.Kids(Flg)
                xr.pages.Kids(Flg).ID = Offset
                Flg += 1

                Ver = Mid(Ver, InStr(Ver, " ", CompareMethod.Binary) + 1)
                Ver = Mid(Ver, InStr(Ver, " ", CompareMethod.Binary) + 1)
                Ver = Mid(Ver, InStr(Ver, " ", CompareMethod.Binary) + 1)
            Loop

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region


#Region "Kids 取得"
    ''' <summary>
    ''' Needs the kid IDs from GetPages. For each kid it parses that object in the same layout: Type
    ''' from the first line after &lt;&lt;, Parent from the next line, then a forward search line by
    ''' line for /Contents. Parent_ID and Contents_ID hold the first number of each reference.
    ''' </summary>
    Private Function GetKids(buf() As Byte) As Boolean
        Try
            Dim Offset As Integer
            Dim s As Char
            Dim Ver As String
            Dim EndPos As Integer
            Dim Flg As Integer

            For Idx As Integer = 0 To xr.pages.Kids.Count - 1
                Offset = xr.Detail(xr.pages.Kids(Idx).ID).Start

                '空白を発見
                EndPos = 0
                s = ""
                Ver = ""
                For Offset = Offset To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                    Else
                        EndPos = Offset + 1
                        Exit For
                    End If
                Next


                '　<< の位置を検索
                s = ""
                Ver = ""
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Ver = "<<" Then
                            EndPos = Offset + 3
                            Exit For
                        End If
                    Else
                        Throw New Exception("PDFファイルが破損しています")
                    End If
                Next

                '/Type　取得
                s = ""
                Ver = ""
                Flg = 0
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "/Type" Then
                                Ver = ""
                                Offset += 1
                                Flg = 1
                            End If
                        End If
                    Else
                        xr.pages.Kids(Idx).Type = Trim(Ver)
                        EndPos = Offset + 1
                        Exit For
                    End If
                Next

                '/Parent　取得
                s = ""
                Ver = ""
                Flg = 0
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "/Parent" Then
                                Ver = ""
                                Offset += 1
                                Flg = 1
                            End If
                        End If
                    Else
                        xr.pages.Kids(Idx).Parent_ID = Val(Trim(Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)))
                        EndPos = Offset + 1
                        Exit For
                    End If
                Next

                '/Contents　取得
                s = ""
                Ver = ""
                Flg = 0
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "/Contents" Then
                                Ver = ""
                                Offset += 1
                                Flg = 1
                            End If
                        End If
                    Else
                        ' Lines before /Contents are thrown away by clearing Ver at each
                        ' separator; the first /Contents line ends the search.
                        If Flg <> 0 Then
                            xr.pages.Kids(Idx).Contents_ID = Val(Trim(Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)))
                            EndPos = Offset + 1
                            Exit For
                        Else
                            Ver = ""
                        End If
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region


#Region "Contents 取得"
    ''' <summary>
    ''' For each kid it goes to the object numbered Contents_ID, looks line by line for /Length,
    ''' finds the line reading stream and tries to inflate the bytes that follow. Any failure in the
    ''' outer parsing returns False.
    ''' </summary>
    Private Function GetContents(buf() As Byte) As Boolean
        Try
            Dim Offset As Integer
            Dim s As Char
            Dim Ver As String
            Dim EndPos As Integer
            Dim Flg As Integer
            Dim StreamLen As Integer

            For Idx As Integer = 0 To xr.pages.Kids.Count - 1
                Offset = xr.Detail(xr.pages.Kids(Idx).Contents_ID).Start

                '空白を発見
                EndPos = 0
                s = ""
                Ver = ""
                For Offset = Offset To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                    Else
                        EndPos = Offset + 1
                        Exit For
                    End If
                Next


                '　<< の位置を検索
                s = ""
                Ver = ""
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Ver = "<<" Then
                            EndPos = Offset + 3
                            Exit For
                        End If
                    Else
                        Throw New Exception("PDFファイルが破損しています")
                    End If
                Next

                '/Length　取得
                s = ""
                Ver = ""
                Flg = 0
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "/Length" Then
                                Ver = ""
                                Offset += 1
                                Flg = 1
                            End If
                        End If
                    Else
                        If Flg <> 0 Then
                            ' The stream's byte count, read with Val so trailing characters do not
                            ' throw.
                            StreamLen = Val(Trim(Ver))
                            EndPos = Offset + 1
                            Exit For
                        Else
                            Ver = ""
                        End If
                    End If
                Next

                'stream　位置取得
                s = ""
                Ver = ""
                Flg = 0
                ' Skips lines until one whose trimmed text is stream; EndPos then points just past
                ' the separator that ends that line, at the data.
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "stream" Then
                                Ver = ""
                                Flg = 1
                            End If
                        End If
                    Else
                        If Flg <> 0 Then
                            EndPos = Offset + 1
                            Exit For
                        Else
                            Ver = ""
                        End If
                    End If
                Next

                'stream　データの展開
                Try
                    ' The first two bytes are skipped because DeflateStream reads raw deflate
                    ' data, without the two-byte zlib header that Flate-encoded PDF streams begin
                    ' with. Errors in this block are ignored so parsing carries on.
                    Dim ms As New IO.MemoryStream(buf, EndPos, StreamLen)
                    ms.ReadByte()
                    ms.ReadByte()

                    Dim dfs As New IO.Compression.DeflateStream(ms, IO.Compression.CompressionMode.Decompress)

                    Dim img As Image = Image.FromStream(dfs)
                    img.Save("test.bmp")
                    ms.Close()

                Catch ex As Exception

                End Try

                '/Type　取得
                s = ""
                Ver = ""
                Flg = 0
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "/Type" Then
                                Ver = ""
                                Offset += 1
                                Flg = 1
                            End If
                        End If
                    Else
                        xr.pages.Kids(Idx).Type = Trim(Ver)
                        EndPos = Offset + 1
                        Exit For
                    End If
                Next

                '/SubType　取得
                s = ""
                Ver = ""
                Flg = 0
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "/SubType" Then
                                Ver = ""
                                Offset += 1
                                Flg = 1
                            End If
                        End If
                    Else
                        xr.pages.Kids(Idx).Parent_ID = Val(Trim(Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)))
                        EndPos = Offset + 1
                        Exit For
                    End If
                Next

                '/Contents　取得
                s = ""
                Ver = ""
                Flg = 0
                For Offset = EndPos To buf.Length - 1
                    If CheckNullChar(buf(Offset)) = False Then
                        s = Chr(buf(Offset))
                        Ver &= s
                        If Flg = 0 Then
                            If Trim(Ver) = "/Contents" Then
                                Ver = ""
                                Offset += 1
                                Flg = 1
                            End If
                        End If
                    Else
                        If Flg <> 0 Then
                            xr.pages.Kids(Idx).Contents_ID = Val(Trim(Mid(Ver, 1, InStr(Ver, " ", CompareMethod.Binary) - 1)))
                            EndPos = Offset + 1
                            Exit For
                        Else
                            Ver = ""
                        End If
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Replaces PDFInfo with the given value, including the FileName that SaveImage builds file
    ''' names from.
    ''' </summary>
    Public Function CreatePDF(param As PDFInfo) As Boolean
        Try
            c_PDFInfo = param
            Dim Ver As New Version(100, 0, 0, 0)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Pdf Version 取得"
    ''' <summary>
    ''' Turns a header such as %PDF-1.7 into a Version by splitting the text after the prefix at up
    ''' to three dots. Missing parts stay empty and Val turns them into 0, so %PDF-1.7 gives
    ''' 1.7.0.0. Text without %PDF- gives an empty Version.
    ''' </summary>
    Private Function GetPDFVersion(ver As String) As Version
        Dim WkMajor As String = ""
        Dim WkMinor As String = ""
        Dim WkPatch As String = ""
        Dim WkRelease As String = ""
        If InStr(ver, "%PDF-", CompareMethod.Binary) > 0 Then
            ver = Replace(ver, "%PDF-", "", , , CompareMethod.Binary)

            If InStr(ver, ".", CompareMethod.Binary) > 0 Then
                WkMajor = Mid(ver, 1, InStr(ver, ".", CompareMethod.Binary) - 1)
                ver = Mid(ver, InStr(ver, ".", CompareMethod.Binary) + 1)
            Else
                WkMajor = ver
                ver = ""
            End If

            If InStr(ver, ".", CompareMethod.Binary) > 0 Then
                WkMinor = Mid(ver, 1, InStr(ver, ".", CompareMethod.Binary) - 1)
                ver = Mid(ver, InStr(ver, ".", CompareMethod.Binary) + 1)
            Else
                WkMinor = ver
                ver = ""
            End If

            If InStr(ver, ".", CompareMethod.Binary) > 0 Then
                WkPatch = Mid(ver, 1, InStr(ver, ".", CompareMethod.Binary) - 1)
                ver = Mid(ver, InStr(ver, ".", CompareMethod.Binary) + 1)
            Else
                WkPatch = ver
                ver = ""
            End If

            If InStr(ver, ".", CompareMethod.Binary) > 0 Then
                WkRelease = Mid(ver, 1, InStr(ver, ".", CompareMethod.Binary) - 1)
                ver = Mid(ver, InStr(ver, ".", CompareMethod.Binary) + 1)
            Else
                WkRelease = ver
                ver = ""
            End If


            ' Val reads only leading digits, so stray characters inside a part do not throw.
            Return New Version(Val(WkMajor), Val(WkMinor), Val(WkPatch), Val(WkRelease))
        End If

        Return New Version
    End Function
#End Region

End Class
