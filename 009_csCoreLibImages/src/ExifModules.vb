Option Strict On

''' <summary>
''' Everything the module does happens in iExifCreate, which fills a new table keyed by EXIF tag
''' number. Each value describes one tag: its field type, a Japanese label, its IFD field name and,
''' for tags with coded values, the codes with their labels.
''' </summary>
Public Module ExifModules
    ''' <summary>
    ''' EXIFモジュール設定
    ''' </summary>
    ''' <param name="h">データ</param>
    ''' <returns>エラーでないならTrue</returns>
    Public Function iExifCreate(ByRef h As Hashtable) As Boolean
        ' d is given a fresh New iExifInfo at the start of every tag block. Any field a block
        ' leaves unassigned therefore starts from the New default, not from the previous tag's
        ' value.
        Dim d As iExifInfo
        ' l and sl get new arrays only in blocks whose tag has coded values. Every other block
        ' sets d.Lists to Nothing rather than reusing whatever l last held.
        Dim l() As iExifInfoList
        Dim sl() As iExifInfoSubList
        ' bWk is set in just two places, at the end of the Try or in the Catch. It ends up True
        ' exactly when all 29 Add calls succeeded.
        Dim bWk As Boolean

        ' The whole build sits inside one Try, so the first exception stops it and none of the
        ' later tags are added.
        Try
            ' <==ここから作成

            h = New Hashtable ' 実体を作成

            ' EXIF情報追加
            'イメージの位置(<Tag><ID>274</ID>)

            ' ===================================================================

            d = New iExifInfo
            ' Lookups in h must use a key of the same boxed type as ID, because Hashtable matches
            ' keys by Equals and boxed numbers of different types are not equal.
            d.ID = &H112
            ' Type follows the TIFF/EXIF field type codes: 1 BYTE, 2 ASCII, 3 SHORT, 4 LONG, 5
            ' RATIONAL, 7 UNDEFINED, 10 SRATIONAL.
            d.Type = 3
            ' Name holds the Japanese label and NameforIFD the EXIF field name. Both are plain
            ' strings, set independently for each tag.
            d.Name = "画像方向"
            d.NameforIFD = "Orientation"

            ' In every block of this function, bOption is set to Nothing and sOption to an empty
            ' string.
            d.bOption = Nothing

            d.sOption = ""

            ' VB array bounds are upper indexes, so (7) gives eight slots, 0 to 7, one for each
            ' orientation value 1 to 8.
            l = New iExifInfoList(7) {}
            ' Each orientation code k sits at index k-1. For example, a stored value of 6 matches
            ' l(5), labelled 上右, and 8 matches l(7), the last slot.
            l(0).ID = 1
            l(0).Name = "左上"
            l(1).ID = 2
            l(1).Name = "右上"
            l(2).ID = 3
            l(2).Name = "右下"
            l(3).ID = 4
            l(3).Name = "左下"
            l(4).ID = 5
            l(4).Name = "上左"
            l(5).ID = 6
            l(5).Name = "上右"
            l(6).ID = 7
            l(6).Name = "下右"
            l(7).ID = 8
            l(7).Name = "下左"

            ' d.Lists now refers to the same array object as l, because arrays are reference
            ' types. That is why each later coded tag allocates its own array before filling it.
            d.Lists = l
            d.SubLists = Nothing
            d.Visible = True

            ' Hashtable.Add throws on a key that is already present rather than overwriting it. A
            ' repeated ID therefore stops the build at that point and makes the function return
            ' False.
            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H213 is tag 531. Its two position codes, 1 and 2, sit at indexes 0 and 1.
            d.ID = &H213
            d.Type = 3
            d.Name = "YCCの画素構成(YとCの位置)"
            d.NameforIFD = "YCbCrPositioning"

            d.bOption = Nothing

            d.sOption = ""

            ' A new array is needed for each tag, because the previous entry still refers to the
            ' earlier array through d.Lists. Refilling that array would change the earlier entry
            ' too.
            l = New iExifInfoList(1) {}
            l(0).ID = 1
            l(0).Name = "中心"
            l(1).ID = 2
            l(1).Name = "一致"

            d.Lists = l
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H11A is tag 282 and &H11B below is 283. Type 5 means each value is a numerator and
            ' a denominator of unsigned 32-bit integers, for example 72 over 1 for 72 units of the
            ' ResolutionUnit tag.
            d.ID = &H11A
            d.Type = 5
            d.Name = "画像の幅の解像度"
            d.NameforIFD = "XResolution"

            d.bOption = Nothing

            d.sOption = ""

            ' Free-valued tags like this one set both Lists and SubLists to Nothing, so there is
            ' no code table for their values.
            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H11B
            d.Type = 5
            d.Name = "画像の高さの解像度"
            d.NameforIFD = "YResolution"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H128 is tag 296.
            d.ID = &H128
            d.Type = 3
            d.Name = "画像の幅と高さの解像度の単位"
            d.NameforIFD = "ResolutionUnit"

            d.bOption = Nothing

            d.sOption = ""

            ' Codes here start at 2, so ID is index plus 2, whereas in the orientation list it is
            ' index plus 1. A value has to be matched against ID rather than used directly as an
            ' index.
            l = New iExifInfoList(1) {}
            l(0).ID = 2
            l(0).Name = "インチ"
            l(1).ID = 3
            l(1).Name = "センチメートル"

            d.Lists = l
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H132
            d.Type = 2
            d.Name = "ファイル変更日時"
            d.NameforIFD = "DateTime"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H10F is tag 271, and Model below is &H110, 272.
            d.ID = &H10F
            d.Type = 2
            d.Name = "画像入力機器のメーカ名"
            d.NameforIFD = "Make"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H110
            d.Type = 2
            d.Name = "画像入力機器のモデル名"
            d.NameforIFD = "Model"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H131 is tag 305, and Artist below is &H13B, 315.
            d.ID = &H131
            d.Type = 2
            d.Name = "ソフトウェア"
            d.NameforIFD = "Software"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H13B
            d.Type = 2
            d.Name = "アーティスト"
            d.NameforIFD = "Artist"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H8298 is tag 33432. Like the other unsuffixed hex literals here it is an Integer,
            ' so it stays positive.
            d.ID = &H8298
            d.Type = 2
            d.Name = "撮影著作権者／編集著作権者"
            d.NameforIFD = "Copyright"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H9000 is tag 36864. It is stored as type 4 with no code list.
            d.ID = &H9000
            d.Type = 4
            d.Name = "Exifバージョン"
            d.NameforIFD = "Exif Version"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            ' SubLists is not assigned for this tag, so it keeps whatever New iExifInfo gave it.
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &HA000 is tag 40960.
            d.ID = &HA000
            d.Type = 4
            d.Name = "対応フラッシュピックスバージョン"
            d.NameforIFD = "FlashPix Format Version"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            ' SubLists is left unassigned here as well. The same goes for Gamma,
            ' CompressedBitsPerPixel, PixelXDimension, PixelYDimension, ExposureTime and FNumber.
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &HA001 is tag 40961. It has two codes: 1 for sRGB and 65535 for Uncalibrated.
            d.ID = &HA001
            d.Type = 3
            d.Name = "色空間情報"
            d.NameforIFD = "ColorSpace"

            d.bOption = Nothing

            d.sOption = ""

            l = New iExifInfoList(1) {}
            l(0).ID = 1
            l(0).Name = "sRGB"
            ' An unsuffixed hex literal is Integer in VB, so &HFFFF is 65535 here, not -1.
            l(1).ID = &HFFFF
            l(1).Name = "Uncalibrated"

            d.Lists = l
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &HA500 is tag 42240. Like the resolutions, it is a type 5 rational with no code
            ' list.
            d.ID = &HA500
            d.Type = 5
            d.Name = "再生ガンマ"
            d.NameforIFD = "Gamma"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H9101 is tag 37121. It is the only tag in this function whose SubLists is given an
            ' array.
            d.ID = &H9101
            d.Type = 7
            d.Name = "各コンポーネントの意味"
            d.NameforIFD = "ComponentsConfiguration"

            d.bOption = Nothing

            d.sOption = ""


            l = New iExifInfoList(1) {}
            ' Each byte packs one component code from the sublist, highest byte first: 67438080 =
            ' &H04050600 reads 4,5,6,0, that is R, G, B, なし.
            l(0).ID = 67438080 ' "RGB"
            l(0).Name = "RGB"
            ' 16909056 = &H01020300 reads 1,2,3,0, that is Y, Cb, Cr, なし, by the same sublist.
            l(1).ID = 16909056 ' "YCbCr"
            l(1).Name = "YCbCr"

            ' (6) gives seven slots, 0 to 6, covering every byte code used in the packed IDs
            ' above.
            sl = New iExifInfoSubList(6) {}
            ' Each sublist ID equals its array index, from 0 to 6, so byte code n is labelled by
            ' sl(n).
            sl(0).ID = 0
            sl(0).Name = "なし"
            sl(1).ID = 1
            sl(1).Name = "Y"
            sl(2).ID = 2
            sl(2).Name = "Cb"
            sl(3).ID = 3
            sl(3).Name = "Cr"
            sl(4).ID = 4
            sl(4).Name = "R"
            sl(5).ID = 5
            sl(5).Name = "G"
            sl(6).ID = 6
            sl(6).Name = "B"

            d.Lists = l
            ' Both tables stay on the same entry. l labels the two whole packed values, and sl
            ' labels each byte code inside a packed value.
            d.SubLists = sl
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H9102 is tag 37122, a type 5 rational.
            d.ID = &H9102
            d.Type = 5
            d.Name = "画像圧縮モード"
            d.NameforIFD = "CompressedBitsPerPixel"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &HA002 is tag 40962 and &HA003 below is 40963. Both are type 4 LONG values and carry
            ' Visible = False.
            d.ID = &HA002
            d.Type = 4
            d.Name = "実行画像幅"
            d.NameforIFD = "PixelXDimension"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            ' Visible False is set for five tags: PixelXDimension, PixelYDimension, MakerNote,
            ' ShutterSpeedValue and ApertureValue. They are still added to h, so a lookup by their
            ' ID still finds them.
            d.Visible = False

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &HA003
            d.Type = 4
            d.Name = "実行画像高さ"
            d.NameforIFD = "PixelYDimension"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.Visible = False

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H927C is tag 37500 and UserComment below is &H9286, 37510. Both use type 7, raw
            ' bytes, and neither has a code list.
            d.ID = &H927C
            d.Type = 7
            d.Name = "メーカノート"
            d.NameforIFD = "MakerNote"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = False

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H9286
            d.Type = 7
            d.Name = "ユーザコメント"
            d.NameforIFD = "UserComment"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H9003 is tag 36867 and the next tag, &H9004, is 36868. Both are ASCII date-time
            ' stamps like DateTime above.
            d.ID = &H9003
            d.Type = 2
            d.Name = "原画像生成日時"
            d.NameforIFD = "DateTimeOriginal"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H9004
            d.Type = 2
            d.Name = "デジタルデータ生成日時"
            d.NameforIFD = "DateTimeDegitized"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H829A is tag 33434 and FNumber below is &H829D, 33437. Both are type 5 rationals,
            ' so an exposure of 1/250 s is stored as 1 over 250.
            d.ID = &H829A
            d.Type = 5
            d.Name = "露出時間"
            d.NameforIFD = "ExposureTime"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H829D
            d.Type = 5
            d.Name = "Fナンバー"
            d.NameforIFD = "FNumber"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H8827 is tag 34855. It is a type 3 SHORT number with no code list.
            d.ID = &H8827
            d.Type = 3
            d.Name = "撮影感度"
            d.NameforIFD = "PhotographicSensitivity"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H9201 is tag 37377. It is the only tag here with type 10, a signed rational.
            ' ApertureValue below, &H9202 (37378), uses the unsigned type 5.
            d.ID = &H9201
            d.Type = 10
            d.Name = "シャッタースピード"
            d.NameforIFD = "ShutterSpeedValue"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = False

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            d.ID = &H9202
            d.Type = 5
            d.Name = "絞り値"
            d.NameforIFD = "ApertureValue"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = False

            h.Add(d.ID, d)

            ' ===================================================================

            d = New iExifInfo
            ' &H9C9C is tag 40092. Type 1 means its value is handled as a run of single bytes.
            d.ID = &H9C9C
            ' NameforIFD is not assigned for this tag, so it keeps whatever New iExifInfo gave it.
            d.Type = 1
            d.Name = "コメント(WIN)"

            d.bOption = Nothing

            d.sOption = ""

            d.Lists = Nothing
            d.SubLists = Nothing
            d.Visible = True

            h.Add(d.ID, d)

            ' This is reached only after every h.Add above has succeeded.
            bWk = True ' <== 異常なし

        Catch ex As Exception
            ' Any exception lands here, including a duplicate key from h.Add. h is then not
            ' Nothing: it keeps every entry added before the failing call.
            bWk = False
        End Try

        ' On False, the caller's h still refers to the partial table created at the start of the
        ' Try, not to whatever it held before the call. That earlier table is never restored, so
        ' the result should be checked before h is used.
        Return bWk

    End Function

End Module
