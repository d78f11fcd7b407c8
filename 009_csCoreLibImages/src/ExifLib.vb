' Reads Exif metadata from JPEG files or bitmaps into a list of ExifInfo records, and writes a few
' chosen tags back into a JPEG file. The path overloads of LoadExif first call ReadEndian, which
' loads the whole file into the shared buf, checks the extension against
' GlobalResource.ManagedImageTypeList and looks for the Exif header in the first marker segment; a
' c_ByteOrder of 0 afterwards means failure. LoadExif(Bitmap) then walks the bitmap's
' PropertyItems and turns each value into text, guided by GlobalResource.iExif. SetExif needs the
' instance built with the Bitmap constructor, because it copies a PropertyItem from ExifImg as a
' template. ReadExif, readIFD and the byte-to-number helpers share buf, cEndian and cAddrTifHead.
Imports System.Drawing
Imports System.IO
Imports System.Text

''' <summary>
''' Exif 取得/設定ライブラリ
''' </summary>
''' <remarks></remarks>
Public Class ExifLib

#Region " Member Constant "
  '/// <summary>
  '///Exif Tag
  '/// </summary>
  Private Const TAG_DATETIMEORIGINAL As Integer = 36867
  ''' <summary>
  ''' These tag numbers serve as Select Case labels in LoadExif and SetExif. readIFD tests the same
  ''' values as literals rather than through these names.
  ''' </summary>
  Private Const TAG_MAKE As Integer = 271
  Private Const TAG_MODEL As Integer = 272
  Private Const TAG_EXIFVERSION As Integer = 36864
  Private Const TAG_EXPOSURETIME As Integer = 33434
  Private Const TAG_FLASH As Integer = 37385
  Private Const TAG_FNUMBER As Integer = 33437
  Private Const TAG_EXIF_IFD As Integer = 34665
#End Region

#Region " Member Variable "
  ''' <summary>
  ''' Set only by the Bitmap constructor, as a clone. SetExif(Bitmap, ExifInfo) reads its first
  ''' property item, so an instance made with the parameterless constructor leaves this Nothing.
  ''' </summary>
  Private ExifImg As Bitmap '/// 画像イメージ
  ''' <summary>
  ''' Holds the whole file loaded by ReadEndian or ReadExif. GetBufs, readRationalAt and readASCIIAt
  ''' index into it, with FileSize as the bound.
  ''' </summary>
  Private buf As Byte()     '/// データバッファ
  ''' <summary>
  ''' 1 means big-endian ("MM") and -1 means little-endian. Only ReadExif sets it, and both
  ''' bytes-to-number helpers branch on it. ReadEndian sets c_ByteOrder instead.
  ''' </summary>
  Private cEndian As Integer = 1                    '/// エンディアン
  ''' <summary>
  ''' The buffer offset that readIFD adds to every IFD offset. ReadExif sets it to the position two
  ''' bytes past the TIFF byte-order mark.
  ''' </summary>
  Private cAddrTifHead As Int64                     '/// 開始位置
#End Region

#Region "Property Exif"
  ''' <summary>
  ''' Byte length of the last file read by ReadEndian or ReadExif. It stays at its previous value
  ''' when ReadEndian rejects the extension, because that return comes before the file is opened.
  ''' </summary>
  Private c_FileSize As Integer = 0
  Private c_ImageWidth As Integer                   '/// イメージサイズ（幅）
  Private c_ImageHeight As Integer                  '/// イメージサイズ（高さ）
  ''' <summary>
  ''' ReadExif fills this with the NUL-terminated text that follows the first segment's length
  ''' field; for an APP0 segment starting with "JFIF\0" it becomes "JFIF".
  ''' </summary>
  Private c_CompType As String = ""                 '/// 圧縮方法
  ''' <summary>
  ''' 0 means no byte order was found. ReadEndian resets it to 0 on entry, and both path overloads
  ''' of LoadExif treat 0 as failure.
  ''' </summary>
  Private c_ByteOrder As enExifByteOrder = 0
  ''' <summary>
  ''' 取得したサイズを取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property FileSize() As Integer
    Get
      Return c_FileSize
    End Get
  End Property
  ''' <summary>
  ''' Exif情報（イメージ幅）を取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ImageWidth() As Integer
    Get
      Return c_ImageWidth
    End Get
  End Property
  ''' <summary>
  ''' Exif情報（イメージ高さ）を取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ImageHeight() As Integer
    Get
      Return c_ImageHeight
    End Get
  End Property
  ''' <summary>
  ''' Exif情報（圧縮方法）を取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property CompType() As String
    Get
      Return c_CompType
    End Get
  End Property
  ''' <summary>
  ''' バイトオーダーを取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ByteOrder() As enExifByteOrder
    Get
      Return c_ByteOrder
    End Get
  End Property
#End Region

#Region "Property dsExif"
  ''' <summary>
  ''' Every LoadExif call replaces this with a new list, so a reference taken earlier from dsExif
  ''' keeps the old results.
  ''' </summary>
  Private c_dsExif As New List(Of ExifInfo)
  ''' <summary>
  ''' データセット取得
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property dsExif() As List(Of ExifInfo)
    Get
      Return c_dsExif
    End Get
  End Property
#End Region

#Region " Constructor "
  ''' <summary>
  ''' コンストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New()
  End Sub
  ''' <summary>
  ''' コンストラクタ
  ''' </summary>
  Public Sub New(ByRef exifjpg As Bitmap)
    ' Keeps its own copy, so the caller may dispose its bitmap; SetExif later takes its template
    ' PropertyItem from this copy.
    ExifImg = exifjpg.Clone()
  End Sub
#End Region

#Region " Method LoadExif "
  ''' <summary>
  ''' Exif情報をロ－ドする
  ''' </summary>
  ''' <param name="FilePath">イメージファイル</param>
  ''' <returns>[True]：成功、[False]：失敗</returns>
  ''' <remarks></remarks>
  Public Function LoadExif(FilePath As String) As Boolean
    ' bmp starts as Nothing, and the Finally block always passes it to ImageClose, so ImageClose
    ' receives Nothing on the early-return and exception paths.
    Dim bmp As Bitmap
    Dim fs As FileStream
    Try
      '/// データセット
      c_dsExif = New List(Of ExifInfo)

      '/// エンディアンチェック
      ReadEndian(FilePath)
      ' ReadEndian leaves 0 for a non-JPEG extension, a missing SOI marker, a first segment that
      ' is not APP0 or APP1, or no Exif header within its search window. All of these return False
      ' before any bitmap is opened.
      If c_ByteOrder = 0 Then
        Return False
      End If

      '/// ビットマップ取得
      ' Read from the file itself: libgdiplus (Mono) takes no Exif property items from a stream.
      bmp = Bitmap.FromFile(FilePath, True)
      '/// Exif取得
      Return LoadExif(bmp)
    Catch ex As Exception
      If Not IsNothing(fs) Then
        fs.Close()
      End If
      ' Any exception becomes False instead of propagating, including one from ReadEndian's
      ' FileStream when the file is missing.
      Return False
    Finally
      ImageClose(bmp)
    End Try
  End Function
  ''' <summary>
  ''' Exif情報をロ－ドする
  ''' </summary>
  ''' <param name="FilePath">イメージファイル</param>
  ''' <param name="ImgBitmap">イメージビットマップ</param>
  ''' <returns>[True]：成功、[False]：失敗</returns>
  ''' <remarks></remarks>
  Public Function LoadExif(FilePath As String, ByRef ImgBitmap As Bitmap) As Boolean
    Dim fs As FileStream
    Try
      '/// データセット
      c_dsExif = New List(Of ExifInfo)

      '/// エンディアンチェック
      ReadEndian(FilePath)
      ' Same byte-order gate as the other path overload, but the caller's bitmap is used and never
      ' disposed. The path serves only for ReadEndian's check.
      If c_ByteOrder = 0 Then
        Return False
      End If

      '/// Exif取得
      Return LoadExif(ImgBitmap)
    Catch ex As Exception
      If Not IsNothing(fs) Then
        fs.Close()
      End If
      Return False
    Finally
    End Try
  End Function
  ''' <summary>
  ''' Exif情報をロ－ドする
  ''' </summary>
  ''' <param name="ImgBitmap">イメージビットマップ</param>
  ''' <returns>[True]：成功、[False]：失敗</returns>
  ''' <remarks></remarks>
  Public Function LoadExif(ByRef ImgBitmap As Bitmap) As Boolean
    ' Works from the bitmap's property items alone and reads neither the buf field nor cEndian.
    ' Multi-byte numbers are combined with byte 0 as the least significant.
    Dim tmpExif As ExifInfo
    Dim bExist As Boolean
    Dim cnt As Integer
    Dim iExif As iExifInfo
    Dim keyNM As String
    Dim keyV As String
    ' This local buf shadows the field, so the UserComment handling below leaves the loaded file
    ' bytes untouched.
    Dim buf As Byte()
    Dim expCnt As Integer = 0

    '/// データセット
    c_dsExif = New List(Of ExifInfo)

    '/// Itemセットに格納
    For Each propItem As Imaging.PropertyItem In ImgBitmap.PropertyItems
      '/// 存在チェック
      If IsNothing(propItem.Value) Then
        bExist = False
        Continue For
      End If

      '/// 使用してはいけないTAG
      '/// １、NikonがExifデータをMakeNote中に隠している！
      '/// 隠してExifデータはPhotoshop（CS３）で見れる。
      '/// PentaxのExifデータに詳しい方は連絡ください。
      '/// ID20507,20515,20525,20526,20528,20624,20625,20736,20737,20738,20739,34675
      '/// コメントの部分は存在チェックを行うこと！
      If propItem.Id = 20507 OrElse propItem.Id = 20515 OrElse propItem.Id = 20525 OrElse
        propItem.Id = 20526 OrElse propItem.Id = 20528 OrElse propItem.Id = 20624 OrElse
        propItem.Id = 20625 OrElse propItem.Id = 20736 OrElse propItem.Id = 20737 OrElse
        propItem.Id = 20738 OrElse propItem.Id = 20739 OrElse propItem.Id = 34675 Then
        bExist = False
      Else
        bExist = True
      End If

      If bExist Then
        '/// オブジェクト作成
        tmpExif = New ExifInfo
        '/// Set Value
        tmpExif.ID = propItem.Id
        tmpExif.Type = propItem.Type

        '/// Iexifリストにidが存在するか
        If GlobalResource.iExif.ContainsKey(propItem.Id) Then
          iExif = GlobalResource.iExif(propItem.Id)
          If iExif.Visible Then
            Select Case iExif.ID
              Case 274  '/// 方向 【 0x0112 】
                keyNM = ""
                ' Only byte 0 is shown, in hex: a first byte of 6 gives "6" and a first byte of 12
                ' gives "C".
                keyNM += Hex(ByteAt(propItem.Value, 0))
                tmpExif.Value = keyNM
                Exit Select
              Case 531  '/// 撮像素子の位置決め 【 0x0213 】
                keyNM = ""
                keyNM += Hex(ByteAt(propItem.Value, 0))
                tmpExif.Value = keyNM
                Exit Select
              Case 282  '/// 重解像度 【 0x011A 】
                ' Only the first four bytes are combined, with byte 0 least significant: bytes 48
                ' 00 00 00 give 72. ByteAt supplies 0 for missing bytes, so a short value does not
                ' throw.
                keyNM = CStr(CLng(ByteAt(propItem.Value, 0)) + CLng(ByteAt(propItem.Value, 1)) * 256L + CLng(ByteAt(propItem.Value, 2)) * 65536L + CLng(ByteAt(propItem.Value, 3)) * 16777216L)
                tmpExif.Value = keyNM
                Exit Select
              Case 283  '/// 重解像度 【 0x011B 】
                keyNM = CStr(CLng(ByteAt(propItem.Value, 0)) + CLng(ByteAt(propItem.Value, 1)) * 256L + CLng(ByteAt(propItem.Value, 2)) * 65536L + CLng(ByteAt(propItem.Value, 3)) * 16777216L)
                tmpExif.Value = keyNM
                Exit Select
              Case 296  '/// 重解像度単位 【 0x0128 】
                keyNM = ""
                keyNM += Hex(ByteAt(propItem.Value, 0))
                tmpExif.Value = keyNM
                Exit Select
              Case 306  '/// 日時 【 0x0132 】
                ' The value is decoded as ASCII and then NULs are trimmed from both ends, which
                ' removes the terminator that TIFF ASCII values carry.
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case TAG_MAKE  '/// 製造者 【 0x010F 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case TAG_MODEL  '/// 型番 【 0x0110 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case 305  '/// ソフトウェア 【 0x0131 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case 315  '/// 作成者 【 0x013B 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case 33432  '/// 著作権 【 0x8298 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case TAG_EXIFVERSION  '/// Exifの規約バージョン 【 0x9000 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case 40960  '/// FlashPixのサポートバージョン 【 0xA000 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case 40961  '/// カラースペース 【 0xA001 】
                keyNM = ""
                keyNM += Hex(ByteAt(propItem.Value, 0))
                tmpExif.Value = keyNM
                Exit Select
              Case 37121  '/// コンポーネント配列 【 0x9101 】
                ' The four bytes are passed through HF, joined into an "&H" literal and converted
                ' with CInt. That number is looked up among iExif.Lists IDs, and the matching Name
                ' becomes the value; if nothing matches, the value is an empty string.
                keyV = CStr(CInt("&H" & HF(ByteAt(propItem.Value, 0)) & HF(ByteAt(propItem.Value, 1)) & HF(ByteAt(propItem.Value, 2)) & HF(ByteAt(propItem.Value, 3))))
                keyNM = ""
                For cnt = 0 To UBound(iExif.Lists)
                  If iExif.Lists(cnt).ID = CDbl(keyV) Then
                    keyNM = iExif.Lists(cnt).Name
                    Exit For
                  End If
                Next
                tmpExif.Value = keyNM
                Exit Select
              Case 37122  '/// 画像圧縮モード 【 0x9102 】
                ' Byte 0 and byte 4 are joined with a slash: value bytes 02 00 00 00 01 00 00 00
                ' give "2/1".
                keyNM = CStr(ByteAt(propItem.Value, 0)) & "/" & CStr(ByteAt(propItem.Value, 4))
                tmpExif.Value = keyNM
                Exit Select
              Case 40962  '/// 有効画素幅 【 0xA002 】
                keyNM = CStr(ByteAt(propItem.Value, 0)) & "/" & CStr(ByteAt(propItem.Value, 1))
                tmpExif.Value = keyNM
                Exit Select
              Case 40963  '/// 有効画素高さ 【 0xA003 】
                keyNM = CStr(ByteAt(propItem.Value, 0)) & "/" & CStr(ByteAt(propItem.Value, 1))
                tmpExif.Value = keyNM
                Exit Select
              Case 37500  '/// メーカーノート 【 0x927C 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case 37510  '/// ユーザーコメント 【 0x9286 】
                '/// *** 説明 ***
                '/// Exif2.1より. 以下参照のこと。
                '/// 文字コードの定義　ユーザーコメントの先頭８バイトが文字コードの仕様を示す。これに続くコメント本体には破線 NULLは追加しない。
                '/// ASCII 41H,53H,43H,49H,49H,00H,00H,00H
                '/// JISX208-1990(JIS) 4AH,49H,53H,00H,00H,00H,00H,00H
                '/// Unicode Standard 55H,4EH,49H,43H,4FH,44H,45H,00H
                '/// Undefined 00H,00H,00H,00H,00H,00H,00H,00H
                '/// undefinedは指定なしの場合、ASCIIとして扱う。ただし、動作は保証しない。
                '/// 　　UNDEFINED
                '/// m_pData[0-7] = Unicode
                '/// 　　SJIS （なんだよこれ）
                '/// m_pData[0]   = 0か？（Windows Vista）
                buf = propItem.Value.Take(8).ToArray
                keyNM = ConvertBytesToString(buf)
                ' When the code field converts to this string, the bytes after it are decoded as
                ' Shift-JIS, NULs are trimmed and Option records the encoding. Any other code
                ' field leaves Value unassigned here, but the item is still added.
                If keyNM = "0000000000000000" Then
                  tmpExif.Value = Encoding.GetEncoding("shift-jis").GetString(propItem.Value.Skip(8).ToArray).Trim(CChar(vbNullChar))
                  tmpExif.Option = "shift-jis"
                End If

                Exit Select
              Case TAG_DATETIMEORIGINAL  '/// オリジナル画像データ生成日付時刻 【 0x9003 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case 36868  '/// デジタル化日時 【 0x9004 】
                keyNM = Encoding.ASCII.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case TAG_EXPOSURETIME  '/// 露出時間（シャッタースピード）【 0x829A 】
                keyNM = CStr(ByteAt(propItem.Value, 0)) & "/" & CStr(ByteAt(propItem.Value, 4))
                tmpExif.Value = keyNM
                Exit Select
              Case TAG_FNUMBER  '/// 絞り（F値）【 0x829D 】
                ' Only byte 0 is divided by ten: a first byte of 28 gives "F2.8". The denominator
                ' bytes are not read.
                keyNM = "F" & Format(ByteAt(propItem.Value, 0) / 10.0, "#0.0")
                tmpExif.Value = keyNM
                Exit Select
              Case 34855  '/// ISO感度 【 0x8827 】
                ' Only the low byte is used: bytes C8 00 give "200".
                keyNM = CStr(ByteAt(propItem.Value, 0))
                tmpExif.Value = keyNM
                Exit Select
              Case 37377  '/// シャッタースピードAPEX値 【 0x9201 】
                keyNM = ConvertBytesToString(propItem.Value)
                tmpExif.Value = keyNM
                Exit Select
              Case 37378  '/// 絞りAPEX値 【 0x9202 】
                keyNM = ConvertBytesToString(propItem.Value)
                tmpExif.Value = keyNM
                Exit Select
              Case 40092  '/// Windows XPコメント 【 0x9C9C 】
                ' Decoded as UTF-16 little-endian, the same encoding SetExif writes for this tag,
                ' and then trailing NULs are trimmed.
                keyNM = Encoding.Unicode.GetString(propItem.Value)
                tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                Exit Select
              Case Else
                Select Case propItem.Type
                  Case 1 '/// value[1]byte 8bit 符号なし整数
                    If Not IsNothing(propItem.Value) Then
                      ' Encoding.Default is the process's default encoding, so the same bytes can
                      ' turn into different text on different systems.
                      keyNM = Encoding.Default.GetString(propItem.Value)
                    Else
                      keyNM = ""
                    End If
                    tmpExif.Value = keyNM   '/// asciiコードで文字列へ変換
                    Exit Select
                  Case 2 '/// value[1]byte 8bit ASCIIコード
                    ' Type 2 values here are decoded as UTF-8, while the registered ASCII tags
                    ' above use Encoding.ASCII.
                    keyNM = Encoding.UTF8.GetString(propItem.Value)
                    tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                    Exit Select
                  Case 3 '/// value[2]byte 16bit 符号なし整数
                    keyNM = ""
                    keyNM += ByteAt(propItem.Value, 0).ToString
                    keyNM += ByteAt(propItem.Value, 1).ToString
                    tmpExif.Value = keyNM
                    Exit Select
                  Case 4 '/// value[4]byte 32bit 符号なし整数 ＊
                    keyNM = ""
                    keyNM += ByteAt(propItem.Value, 0).ToString
                    keyNM += ByteAt(propItem.Value, 1).ToString
                    keyNM += ByteAt(propItem.Value, 2).ToString
                    keyNM += ByteAt(propItem.Value, 3).ToString
                    tmpExif.Value = keyNM
                    Exit Select
                  Case 5 '/// value[8]byte 有理数は32ビット整数2つの並び
                    keyNM = ""
                    keyNM += ByteAt(propItem.Value, 0).ToString
                    keyNM += ByteAt(propItem.Value, 1).ToString
                    tmpExif.Value = keyNM
                    Exit Select
                  Case 7 '/// 上記参照
                    keyNM = Encoding.ASCII.GetString(propItem.Value)
                    tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                    Exit Select
                  Case 10 '/// 上記参照
                    keyNM = Encoding.ASCII.GetString(propItem.Value)
                    tmpExif.Value = keyNM.Trim(CChar(vbNullChar))
                    Exit Select
                  Case Else
                    ' Any other type stores the raw byte array itself, so a consumer of dsExif can
                    ' receive an array rather than a String.
                    tmpExif.Value = propItem.Value
                    Exit Select
                End Select
                Exit Select
            End Select
          Else
            keyNM = ConvertBytesToString(propItem.Value)
            tmpExif.Value = keyNM
          End If
        Else
          keyNM = ConvertBytesToString(propItem.Value)
          tmpExif.Value = keyNM
        End If
        '/// リストへ追加
        c_dsExif.Add(tmpExif)
        expCnt = expCnt + 1
      End If
    Next
    ' An image with no property items, or with only skipped ones, returns False and leaves the
    ' list empty.
    If expCnt = 0 Then
      c_dsExif.Clear()
      Return False
    End If

    Return True
  End Function
#End Region

#Region " Method SetExif "
  ''' <summary>
  ''' Exifにセットする
  ''' </summary>
  ''' <param name="FilePath">イメージファイルパス</param>
  ''' <param name="ei">書き込みデータ</param>
  ''' <returns>[True]：成功</returns>
  ''' <remarks></remarks>
  Public Function SetExif(FilePath As String, ei As ExifInfo) As Boolean
    Dim bmp As Bitmap
    Dim fs As FileStream
    Try
      ' The file is read into memory first, so the bitmap is decoded from a MemoryStream and not
      ' from the file that is overwritten below. GDI+ needs the source stream to stay open while
      ' the image is in use, which is why ms is closed only after Save.
      Dim buf As Byte() = System.IO.File.ReadAllBytes(FilePath)
      Dim len As Integer = buf.Length

      Dim ms As New MemoryStream(buf, 0, buf.Length)
      '/// byte配列からBitmap生成()
      bmp = CType(Bitmap.FromStream(ms, True), Bitmap)

      '/// exif set
      SetExif(bmp, ei)

      '/// ByteBuffer
      Dim newMs As New MemoryStream()
      ' The bitmap is re-encoded as JPEG into a fresh stream, so the file written below holds
      ' newly encoded image data.
      bmp.Save(newMs, Imaging.ImageFormat.Jpeg)
      ' ToArray returns exactly the bytes written to the stream, so the array holds the whole
      ' JPEG and nothing past it.
      buf = newMs.ToArray
      ms.Close()
      ms = Nothing

      newMs.Close()
      newMs = Nothing

      '/// Imageの閉じる
      ImageClose(bmp)

      ' Passing the array's own length selects the rule in RTrimZero that only drops trailing zeros.
      RTrimZero(buf, buf.Length)

      '/// ファイル作成
      fs = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
      fs.Write(buf, 0, buf.Length)
      fs.Close()
      fs = Nothing

      Return True
    Catch ex As Exception
      ' fs is non-Nothing here only if the failure happened after the output file was opened.
      If Not IsNothing(fs) Then
        fs.Close()
      End If
      Return False
    Finally
      ImageClose(bmp)
    End Try
  End Function
  ''' <summary>
  ''' PropertyItem has no public constructor, so an existing item from ExifImg is copied and
  ''' overwritten. If ExifImg has no property items, PropertyItems(0) throws.
  ''' </summary>
  Public Function SetExif(ByRef imgBitmap As Bitmap, ei As ExifInfo) As Boolean
    Dim pi As Imaging.PropertyItem

    pi = ExifImg.PropertyItems(0)    '/// 適当な場所からコピー
    pi.Id = ei.ID

    Select Case ei.ID
      ' Make and Model are written as type 2 with one trailing NUL, and Len counts that NUL:
      ' "Maker" becomes 6 bytes. UTF-8 takes more than one byte per character for non-ASCII text.
      Case TAG_MAKE, TAG_MODEL '/// 0x010F, 0x0110
        pi.Type = 2
        pi.Value = Encoding.UTF8.GetBytes(ei.Value + CChar(vbNullChar))
        pi.Len = pi.Value.Length
      ' Written as type 1 in UTF-16 little-endian with a two-byte NUL: "ab" becomes 6 bytes.
      Case 40092 '/// Windows XPコメント 【 0x9C9C 】
        pi.Type = 1
        pi.Value = Encoding.Unicode.GetBytes(ei.Value + CChar(vbNullChar))
        pi.Len = pi.Value.Length
      Case Else
        ' Any other tag ID returns False without touching the bitmap.
        Return False
    End Select

    '///　書き込み処理
    '/// Bitmap上でImage系から情報を書き込む
    '/// 処理順序に注意。
    imgBitmap.SetPropertyItem(pi)
    Return True
  End Function

  ''' <summary>
  ''' Copies every property item of the source onto the destination; items with the same ID are
  ''' replaced.
  ''' </summary>
  Private Sub CopyPropertyItem(ByRef SourceImage As Image, ByRef DestinationImage As Image)
    Dim item As Imaging.PropertyItem
    For Each item In SourceImage.PropertyItems
      DestinationImage.SetPropertyItem(item)
    Next item
  End Sub

  ''' <summary>
  ''' 末尾のゼロを削る
  ''' </summary>
  ''' <param name="bs"></param>
  ''' <param name="len"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function RTrimZero(ByRef bs As Byte(), len As Integer) As Boolean
    Dim i As Integer = 0

    '/// EXIFログ
    If bs.Length = len Then
      '/// すべてのゼロを取り除く
      While bs(UBound(bs) - i) = 0
        i += 1
      End While
      '/// サイズ調整
      ReDim Preserve bs(UBound(bs) - i)
    Else
      '/// JPGログ
      While True
        If bs(len + i) = 0 Then
          Exit While
        End If
        i += 1
      End While
      '/// サイズ調整
      ReDim Preserve bs(len + i)
    End If

    Return True
  End Function
#End Region

#Region " Method ReadExif "
  ''' <summary>
  ''' ヘッダー解析を行う
  ''' </summary>
  ''' <param name="FilePath">イメージファイル</param>
  Private Sub ReadExif(FilePath As String)
    Dim rt As Integer      '/// 戻りパラメータ
    Dim ptr As Integer     '/// ポインタ
    Dim blkSize As Integer  '/// ヘッダーサイズ
    Dim FileIFD As Integer

    ptr = 0

    Dim fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
    c_FileSize = CInt(fs.Length)
    ' An empty file gives buf(-1), which is a zero-length array, and the FileSize > 2 check below
    ' then skips all parsing.
    ReDim buf(FileSize - 1)

    Dim LenData As Integer = FileSize
    Dim LenRead As Integer

    While LenData > 0
      ' Reads in chunks of at most 1 MiB. Read may return fewer bytes than asked for, so ptr and
      ' LenData advance by what was actually read.
      LenRead = fs.Read(Me.buf, ptr, Math.Min(1024 * 1024, LenData))
      ptr += LenRead
      LenData -= LenRead
    End While
    fs.Close()


    '/// EXIF非対応時にはじく処理
    ptr = 0
    '/// short EOIとffd8=SOI(Start_OF_Image)の評価
    If FileSize > 2 Then
      If buf(ptr) = &HFF And buf(ptr + 1) = &HD8 Then

        ptr = 2 'skip SOI

        '/// short APP1
        Do
          '/// short APPn
          If ptr + 4 > FileSize Then
            Exit Do
          End If

          '/// short APPn
          If buf(ptr) <> &HFF Then
            Exit Do
          End If

          Dim ptrNext As Integer = ptr + 2

          '/// short APPnの長さの取得
          '/// Exifのヘッダー解析開始
          '/// データー構造ISO/IEC10918−1より
          blkSize = CInt(buf(ptrNext) * 256UL + buf(ptrNext + 1))

          '/// APP1マーカーの確認
          If buf(ptr + 1) <> &HE1 And buf(ptr + 1) <> &HE0 Then
            Exit Do
          End If

          '/// CompType
          ptr = ptr + 4
          c_CompType = ""
          Do While ptr < FileSize AndAlso buf(ptr) <> 0
            c_CompType = c_CompType & Chr(buf(ptr))
            ptr = ptr + 1
          Loop

          '/// short TIFF header (or other APP1 infos)
          ptr = ptr + blkSize - 2
          If ptr + 6 > FileSize Then
            Exit Do
          End If

          '/// short valid TIFF header?
          If buf(ptr + 0) <> Asc("E") Then
            Exit Do
          End If
          If buf(ptr + 1) <> Asc("x") Then
            Exit Do
          End If
          If buf(ptr + 2) <> Asc("i") Then
            Exit Do
          End If
          If buf(ptr + 3) <> Asc("f") Then
            Exit Do
          End If
          If buf(ptr + 4) <> 0 Then
            Exit Do
          End If
          If buf(ptr + 5) <> 0 Then
            Exit Do
          End If

          ptr = ptr + 6

          '/// short TIFF Header
          If ptr + 8 > FileSize Then
            Exit Do
          End If

          '/// Endian取得
          If buf(ptr) = Asc("M") And buf(ptr + 1) = Asc("M") Then
            cEndian = 1
          Else
            cEndian = -1
          End If
          ptr = ptr + 2

          ' A TIFF header carries the value 42 after the byte-order mark. Anything else sets rt =
          ' -11, which keeps the segment walk below from running.
          If bytesUnsignedToLong(GetBufs(ptr, 2)) <> 42 Then
            rt = -11
          Else
            cAddrTifHead = ptr
            FileIFD = CInt(bytesUnsignedToLong(GetBufs(ptr, 4)))
            If FileIFD > 0 Then
              FileIFD = CInt(readIFD(FileIFD))
            Else
              rt = -11
            End If
          End If

          ' rt = -11 marks a failure, and blkSize = 0 marks a finished walk; either one ends the
          ' loop.
          While rt >= 0 And blkSize <> 0
            ptr = ptrNext + blkSize

            '/// SOF(Start OF Frame)マーカー
            '/// 範囲の存在確認
            If ptr + 4 > FileSize Then
              rt = -11
            Else
              ptr = ptr + 4
              '/// パラメーターを処理し、baselineJPEGならばSOF0マーカー（FFC0）が検出される。skip APPn
              If buf(ptr) = &HFF Then
                If buf(ptr) = &HC0 Then
                  If ptr + 5 > FileSize Then
                    rt = -11
                  Else
                    ptr = ptr + 1
                    c_ImageHeight = CInt(buf(ptr) * 256UL + buf(ptr + 1))
                    c_ImageWidth = CInt(buf(ptr + 2) * 256UL + buf(ptr + 3))
                    blkSize = 0
                  End If
                ElseIf ptr + 4 > FileSize Then
                  rt = -11
                Else
                  ptrNext = ptr - 2
                  blkSize = CInt(buf(ptr + 2) * 256UL + buf(ptr + 3))
                End If
              Else
                rt = -11
              End If
            End If
          End While

          Exit Do
        Loop
      End If
    End If

  End Sub
  ''' <summary>
  ''' ヘッダー解析を行う
  ''' </summary>
  ''' <param name="FilePath">イメージファイル</param>
  Private Sub ReadEndian(FilePath As String)
    Dim ptr As Integer     '/// ポインタ
    Dim blkSize As Integer  '/// ヘッダーサイズ

    ptr = 0
    c_ByteOrder = 0

    '/// File Type
    Dim FileType As String = LCase(Mid(FilePath, InStrRev(FilePath, ".") + 1))

    Dim managedTypeInfo As ManagedImageTypeInfo
    Dim isJpeg As Boolean = False

    For Each managedTypeInfo In GlobalResource.ManagedImageTypeList
      ' Matches when FileType occurs anywhere inside Extension, and only the first match decides.
      ' A path ending in a dot gives an empty FileType, which InStr reports as found at position
      ' 1, so the first list entry decides.
      If InStr(managedTypeInfo.Extension, FileType) > 0 Then
        If managedTypeInfo.Name = "JPEG" Then isJpeg = True '/// 対応拡張子 "jpeg", "jpg"
        Exit For
      End If
    Next
    If Not isJpeg Then
      Exit Sub
    End If

    Dim fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
    c_FileSize = CInt(fs.Length)
    ReDim buf(FileSize - 1)

    Dim LenData As Integer = FileSize
    Dim LenRead As Integer

    While LenData > 0
      LenRead = fs.Read(Me.buf, ptr, Math.Min(1024 * 1024, LenData))
      ptr += LenRead
      LenData -= LenRead
    End While
    fs.Close()

    '/// EXIF非対応時にはじく処理
    ptr = 0
    '/// short EOIとffd8=SOI(Start_OF_Image)の評価
    If FileSize > 2 Then
      If buf(ptr) = &HFF And buf(ptr + 1) = &HD8 Then

        ptr = 2 'skip SOI

        '/// short APP1
        '/// short APPn
        If ptr + 4 > FileSize Then
          Exit Sub
        End If

        '/// short APPn
        If buf(ptr) = &HFF Then

          Dim ptrNext As Integer = ptr + 2

          '/// short APPnの長さの取得
          '/// Exifのヘッダー解析開始
          '/// データー構造ISO/IEC10918−1より
          blkSize = CInt(buf(ptrNext) * 256UL + buf(ptrNext + 1))

          '/// APP1マーカーの確認
          If buf(ptr + 1) = &HE1 Or buf(ptr + 1) = &HE0 Then

            '/// until APP1 "Exif00" header
            '/// 確認
            If ptr + 100 > FileSize Then
              Exit Sub
            End If

            ' The header search tries offsets 1 through 99 from the marker. That is why at least
            ' 100 bytes must remain, and giving up leaves c_ByteOrder at 0.
            Dim localPosition As Integer = ptr
            Dim blkCnt As Integer = 1
            While True
              ' The offsets tried run from 1 to 99 from the marker; reaching 100 gives up.
              If blkCnt = 100 Then
                Exit Sub
              End If
              ptr = localPosition + blkCnt
              If ptr + 6 > FileSize Then
                Exit Sub
              End If

              If buf(ptr + 0) = Asc("E") _
              AndAlso buf(ptr + 1) = Asc("x") _
              AndAlso buf(ptr + 2) = Asc("i") _
              AndAlso buf(ptr + 3) = Asc("f") _
              AndAlso buf(ptr + 4) = 0 _
              AndAlso buf(ptr + 5) = 0 Then
                Exit While
              End If
              blkCnt += 1
            End While

            '/// short TIFF header (or other APP1 infos)
            ptr += 6
            If ptr + 8 > FileSize Then
              Exit Sub
            End If

            '/// short TIFF Header
            '/// Endian取得
            If buf(ptr) = Asc("M") And buf(ptr + 1) = Asc("M") Then
              c_ByteOrder = enExifByteOrder.BigEndian
            Else
              c_ByteOrder = enExifByteOrder.LittleEndian
            End If

          End If
        End If
      End If
    End If

  End Sub
#End Region

#Region "Function"
  '///<summary>
  '/// 指定位置のバイトを取得（範囲外は0）
  '///</summary>
  Private Function ByteAt(value As Byte(), index As Integer) As Byte
    If index >= 0 AndAlso index < value.Length Then
      Return value(index)
    End If
    Return 0
  End Function
  '///<summary>
  '/// 文字列へ変換するための戻り先を取得
  '///</summary>
  Private Function GetBufs(pos As Integer, no As Integer) As Byte()
    Dim cntIdx As Integer
    Dim bytes() As Byte
    For cntIdx = 0 To no - 1
      ReDim Preserve bytes(cntIdx)
      bytes(cntIdx) = buf(pos + cntIdx)
    Next
    Return bytes
  End Function
  '///<summary>
  '/// Exif情報を解析
  '///</summary>
  Private Function readIFD(offset As Int64) As Int64

    Dim nextIFDofs As Int64
    Dim pos As Int64
    Dim cntIFD As Int64
    Dim TagId() As Int64
    Dim TagType() As Int64    '/// BYTE 8bit 符号なし整数 = 1,ASCII 8bit ASCIIコード列 = 2,SHORT 16bit 符号なし整数 = 3,LONG 32bit 符号なし整数 = 4,RATIONAL 32bit 符号なし整数2つ（分子/分母）の並び = 5,UNDEFINED 任意の8bit値 = 7,SLONG 32bit 符号付き整数 = 9,SRATIONAL 32bit 符号付き整数2つ（分子/分母）の並び = 10
    Dim TagLen() As Int64 '/// UINT32
    Dim TagOfs() As Int64 '/// UINT32

    Dim sBuf() As Byte = New Byte(1) {}
    Dim lBuf() As Byte = New Byte(3) {}

    pos = cAddrTifHead + offset
    nextIFDofs = bytesUnsignedToLong(GetBufs(CInt(pos + 1), 2)) '/// number of 12bytes table

    ' A count of zero or less leaves the function with its default result 0, which also stops a
    ' caller's While loop.
    If nextIFDofs <= 0 Then Exit Function

    '/// 構造体のメモリー確保
    ReDim TagId(nextIFDofs - 1)
    ReDim TagType(nextIFDofs - 1)
    ReDim TagLen(nextIFDofs - 1)
    ReDim TagOfs(nextIFDofs - 1)

    For cntIFD = 0 To nextIFDofs - 1
      '/// short
      TagId(cntIFD) = bytesUnsignedToLong(sBuf)
      TagType(cntIFD) = bytesUnsignedToLong(sBuf)
      TagLen(cntIFD) = bytesUnsignedToLong(lBuf)
      '///  value[4]byte, value[4]still undecided,
      TagOfs(cntIFD) = bytesUnsignedToLong(lBuf)

      '/// Check Type
      '//定数$(#TIFF_TYPE_MIN) 5 定数$(#TIFF_TYPE_MAX) 6はなんでどんな型か知りたい
      '/// UNDEFINEDはトラブルを解決する(MakerNote)ために追加
      '/// *注MakerNoteの場合、valueの長さや意味はUNDIFINEDとしか定義されていない為、本当にUNDEFINEDかはわからない
      Select Case TagType(cntIFD)
        Case 1  '/// 符号なし1バイト整数
          TagOfs(cntIFD) = lBuf(0)
        Case 2  '/// 文字列
          TagOfs(cntIFD) = bytesUnsignedToLong(lBuf)
        Case 3  '/// 符号なし2バイト整数
          sBuf(0) = lBuf(0)
          sBuf(1) = lBuf(1)
          TagOfs(cntIFD) = bytesUnsignedToLong(sBuf)
        Case 4  '/// 符号なし4バイト整数
          TagOfs(cntIFD) = bytesUnsignedToLong(lBuf)
        Case 5  '/// 符号なし4バイト整数*2
          TagOfs(cntIFD) = bytesUnsignedToLong(lBuf)
        Case 7  '/// Asc(ByteType.ASCII)
        Case 9  '/// 符号あり4バイト整数(問題あり)
          TagOfs(cntIFD) = bytesSignedToLong(lBuf)
        Case 10
          TagOfs(cntIFD) = bytesUnsignedToLong(lBuf)
        Case Else
          TagOfs(cntIFD) = bytesUnsignedToLong(lBuf)
      End Select

    Next cntIFD

    Dim curIFDofs As Int64 = bytesUnsignedToLong(sBuf)
    For cntIFD = 0 To nextIFDofs - 1
      If TagId(cntIFD) = 34665 Then '/// Exif IFD
        nextIFDofs = TagOfs(cntIFD)
        While nextIFDofs > 0
          nextIFDofs = readIFD(nextIFDofs)
        End While
      Else
        Select Case TagId(cntIFD)
          Case 36867  '/// Exif Tag: オリジナル画像データ生成日付時刻(0x9003)
            If TagType(cntIFD) = 2 And TagOfs(cntIFD) > 0 Then
              Dim val As String
              val = CStr(readASCIIAt(cAddrTifHead + TagOfs(cntIFD), TagLen(cntIFD)))
              '/// yyyy:MM:dd to yyyy/MM/dd
              If Len(val) = 19 Then
                Mid(val, 5, 1) = "/"
                Mid(val, 8, 1) = "/"
                On Error Resume Next
                On Error GoTo 0
              End If
            End If
          Case 271  '/// Exif Tag: 製造者(0x010F)
            If TagType(cntIFD) = 2 And TagOfs(cntIFD) > 0 Then
            End If
          Case 272  '/// Exif Tag: 型番(0x0110)
            If TagType(cntIFD) = 2 And TagOfs(cntIFD) > 0 Then
            End If
          Case 36864  '/// Exif Tag: Exifの規約バージョン(0x9000)
          Case 33434  '/// Exif Tag: 露出時間（シャッタースピード）(0x829A)
            If TagType(cntIFD) = 5 And TagOfs(cntIFD) > 0 Then
            End If
          Case 37385  '/// Exif Tag: フラッシュ(0x9209)
          Case 33437  '/// Exif Tag: 絞り（F値）(0x829D)
            If TagType(cntIFD) = 5 And TagOfs(cntIFD) > 0 Then
            End If
        End Select
      End If
    Next cntIFD

    Return curIFDofs
  End Function
  ''' <summary>
  ''' Needs eight bytes within FileSize. It returns "numerator/denominator" only when the
  ''' denominator is positive, so values 1 and 250 give "1/250"; otherwise it returns Nothing.
  ''' </summary>
  Private Function readRationalAt(pos As Int64) As String
    Dim lBuf() As Byte

    Dim rt As String
    Dim ret As Int64
    If pos + 8 <= FileSize Then

      lBuf = GetBufs(CInt(pos), 4)
      ret = bytesUnsignedToLong(lBuf)
      If ret >= 0 Then
        pos = pos + 4
        Dim numerator As String = CStr(ret)
        lBuf = GetBufs(CInt(pos), 4)
        ret = bytesUnsignedToLong(lBuf)
        If ret > 0 Then
          rt = numerator & "/" & CStr(ret)
        End If
      End If
    End If

    Return rt
  End Function

  ''' <summary>
  ''' Builds the text one Chr per byte and stops at the first NUL. It returns Nothing when length is
  ''' 0 or less, when the range runs past FileSize, or when the first byte is NUL.
  ''' </summary>
  Private Function readASCIIAt(pos As Int64, length As Int64) As String
    Dim idx As Long
    Dim ret As String
    If length > 0 AndAlso pos + length <= FileSize Then
      Dim data() As Byte = GetBufs(CInt(pos), CInt(length))
      For idx = 0 To length - 1
        If data(idx) = Asc(vbNullChar) Then
          Exit For
        Else
          ret += Chr(data(idx))
        End If
      Next
    End If

    Return ret
  End Function
  ''' <summary>
  ''' Only the first four bytes are used. An array of fewer than two bytes returns 0, because UBound
  ''' is below 1. With cEndian = -1, byte 0 is least significant, so {2A, 00} gives 42; otherwise
  ''' {00, 2A} gives 42.
  ''' </summary>
  Private Function bytesUnsignedToLong(ba As Byte()) As Int64
    Dim tempIdx As Int32
    Dim result As Long
    Dim vsLength As Integer = UBound(ba)
    If vsLength < 1 Then
      Return 0
    End If
    If vsLength > 3 Then
      vsLength = 3
    End If

    Select Case cEndian
      Case -1
        For tempIdx = 0 To vsLength
          result = CLng(result + ba(tempIdx) * 256 ^ tempIdx)
        Next tempIdx
      Case Else
        For tempIdx = 0 To vsLength
          result = CLng(result + ba(tempIdx) * 256 ^ (vsLength - tempIdx))
        Next tempIdx
    End Select
    bytesUnsignedToLong = result
  End Function

  ''' <summary>
  ''' Copies the bytes into vals with the least significant first, according to cEndian, and takes
  ''' the sign from the top byte being &amp;H80 or higher. Negative values are negated byte by byte
  ''' with a carry, then multiplied by -1: little-endian FE FF FF FF gives vals 2, 0, 0, 0 and so
  ''' -2.
  ''' </summary>
  Private Function bytesSignedToLong(ba As Byte()) As Int64
    Dim vsLength As Integer = UBound(ba)
    If vsLength < 1 Then
      bytesSignedToLong = 0
      Exit Function
    End If
    If vsLength > 3 Then
      vsLength = 3
    End If

    Dim tempIdx As Int32
    Dim vals() As Integer = New Integer(vsLength) {}
    Select Case cEndian
      Case -1
        For tempIdx = 0 To vsLength
          vals(tempIdx) = ba(tempIdx)
        Next tempIdx
      Case Else
        For tempIdx = 0 To vsLength
          vals(tempIdx) = ba(vsLength - tempIdx)
        Next tempIdx
    End Select
    Dim s As Long
    Select Case vals(vsLength) < &H80
      Case True
        s = 1
      Case Else
        s = -1
    End Select

    Dim c As Integer
    If s = -1 Then
      c = 0
      For tempIdx = 0 To vsLength
        vals(tempIdx) += c
        If vals(tempIdx) > 0 Then
          ' Each nonzero byte becomes 256 minus itself, and the carry then adds 1 to every later
          ' byte. For FF FF FF FF this gives 1, 0, 0, 0, which becomes -1.
          vals(tempIdx) = &H100 - vals(tempIdx)
          c = 1
        End If
      Next tempIdx
    End If
    Dim result As Long
    For tempIdx = 0 To vsLength
      result = CLng(result + vals(tempIdx) * 256 ^ tempIdx)
    Next tempIdx

    bytesSignedToLong = s * result

  End Function

#End Region

End Class
