''' <summary>
''' Maps EXIF and TIFF tag names to the numeric tag IDs stored in an image's IFD entries, so
''' ExifInfo.ID carries the raw tag number. The first group belongs to the main image IFD; the group
''' after the ExifSubTag mark lives in the Exif sub-IFD.
''' </summary>
Public Enum enExif
    Orientation = &H112
    YCbCrPositioning = &H213
    XResolution = &H11A
    YResolution = &H11B
    ResolutionUnit = &H128
    ImageWidth = &H100
    ImageLength = &H101
    BitsPerSample = &H102
    Compression = &H103
    PhotometricInterpretation = &H106
    ImageDescription = &H10E '270
    DateTime = &H132
    Make = &H10F
    Model = &H110
    Software = &H131
    Artist = &H13B
    Copyright = &H8298
    StripOffsets = &H111 '273
    SamplesPerPixel = &H115 '277
    RowsPerStrip = &H116 '278
    StripByteCounts = &H117 '279
    PlanarConfiguration = &H11C '284
    TransferFunction = &H12D '301
    ''' <summary>
    ''' Shares &amp;H131 with Software, so converting 305 back to a name with ToString or
    ''' Enum.GetName may return either.
    ''' </summary>
    CreatorTool = &H131 '305
    WhitePoint = &H13E '318
    PrimaryChromaticities = &H13F '319
    JPEGInterchangeFormat = &H201
    JPEGInterchangeFormatLength = &H202
    YCbCrCoefficients = &H211
    YCbCrSubSampling = &H212
    ReferenceBlackWhite = &H214
    ''' <summary>
    ''' Its value is the offset of the Exif sub-IFD, where the ExifSubTag entries below are stored.
    ''' </summary>
    ExifIFDPointer = &H8769

    ' ----------------------------------------
    ' ExifSubTag
    ExifVersion = &H9000 '36864
    FlashpixVersion = &HA000 '40960
    ColorSpace = &HA001 '40961
    Gamma = &HA500 '42240
    ComponentsConfiguration = &H9101 '37121
    CompressedBitsPerPixel = &H9102 '37122
    PixelXDimension = &HA002
    PixelYDimension = &HA003
    MakerNote = &H927C '37500
    UserCommnt = &H9286 '37510
    DateTimeOriginal = &H9003 '36867
    DateTimeDigitized = &H9004 '36868
    ExposureTime = &H829A
    FNumber = &H829D
    PhotographicSensitivity = &H8827
    ShutterSpeedValue = &H9201 '37377
    ApertureValue = &H9202 '37378
    BrightnessValue = &H9203 '37379
    ExposureBiasValue = &H9204 '37380
    MaxApertureValue = &H9205 '37381
    SubjectDistance = &H9206 '37382
    MeteringMode = &H9207 '37383
    LightSource = &H9208 '37384
    Flash = &H9209 '37385
    FocalLength = &H920A '37386
    WinComment = &H9C9C '40092
End Enum

''' <summary>
''' BigEndian and LittleEndian match the TIFF header's MM and II marks; None (0) is also a new
''' csFileInfo's EBO.
''' </summary>
Public Enum enExifByteOrder
    None = 0
    BigEndian = 1
    LittleEndian = 2
End Enum
