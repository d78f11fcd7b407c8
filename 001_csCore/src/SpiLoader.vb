' Loads images by calling native plugin libraries, found as *.spi files in one folder, whose
' exported functions are bound at run time and called through marshalled delegates. GetImage
' drives the main path: for each plugin it loads the library, reads info string 0 through
' GetPluginInfo, asks IsSupported about the file, lets GetPicture decode it, and unloads the
' library again. GetPicture receives two local memory handles from the plugin, an info block and
' pixel bits, and puts a file header in front of them. It builds that header by calling
' makeBitmapFileHeader, which fills the shared bf field, then hands the assembled bytes to Bitmap.
' GetPictureInfo, GetArchiveInfo, GetFileInfo and GetFile each resolve one export, throw
' ApplicationException if it is absent, and return -1 if the call itself throws.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports System.Drawing

Public Class SpiLoader

    ''' <summary>
    ''' IsSupported passes these to CreateFile, so the file is opened for reading, with no sharing,
    ''' and only if it already exists.
    ''' </summary>
    Public Const GENERIC_READ = &H80000000
    Public Const FILE_ATTRIBUTE_NORMAL = 128
    Public Const OPEN_EXISTING = 3

    ''' <summary>
    ''' Pack 2 gives a 432-byte entry with no gaps: method 8, three UInt32 fields 12, timestamp 8 at
    ''' offset 20, path 200 at 28, filename 200 at 228 and crc 4 at 428.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=2)> _
    Public Structure HLOCAL
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> _
        <VBFixedArray(8)> _
        Public method() As Byte
        Public position As UInt32
        Public compsize As UInt32
        Public filesize As UInt32
        Public timestamp As Int64
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=200)> _
        <VBFixedArray(200)> _
        Public path() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=200)> _
        <VBFixedArray(200)> _
        Public filename() As Byte
        Public crc As UInt32
        ''' <summary>
        ''' The arrays must be sized before the structure is marshalled; upper bounds 7 and 199 give
        ''' the 8 and 200 elements that the MarshalAs sizes declare.
        ''' </summary>
        Public Sub Initialize()
            ReDim Me.method(7)
            ReDim Me.path(199)
            ReDim Me.filename(199)
        End Sub
    End Structure
    ''' <summary>
    ''' Pack 1 keeps this at 14 bytes, with no padding after bfType. GetPicture uses
    ''' Marshal.SizeOf(bf), which is 14, as the offset where the info block starts in the assembled
    ''' file.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure BITMAPFILEHEADER
        Public bfType As UInt16
        Public bfSize As UInt32
        Public bfReserved1 As UInt16
        Public bfReserved2 As UInt16
        Public bfOffBits As UInt32
    End Structure

    ''' <summary>
    ''' The fields total 40 bytes (nine Int32, two Int16), so Len(binfo) is 40, and MoveMemory fills
    ''' this from the start of the locked info block.
    ''' </summary>
    Private Structure BITMAPINFOHEADER
        Public biSize As Int32
        Public biWidth As Int32
        Public biHeight As Int32
        Public biPlanes As Int16
        Public biBitCount As Int16
        Public biCompression As Int32
        Public biSizeImage As Int32
        Public biXPelsPerMeter As Int32
        Public biYPelsPerMeter As Int32
        Public biClrUsed As Int32
        Public biClrImportant As Int32
    End Structure


    ''' <summary>
    ''' Written into bfType so the assembled bytes carry the bitmap file signature that Bitmap
    ''' expects.
    ''' </summary>
    Public Const BM As Integer = 19778
    ''' <summary>
    ''' Only GetImage reads this; it names the folder scanned for plugins.
    ''' </summary>
    Private _FolderPath As String

    <DllImport("kernel32", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function LoadLibrary( _
    <MarshalAs(UnmanagedType.LPTStr)> ByVal lpFileName As String) _
    As IntPtr

    End Function
    <DllImport("kernel32", ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function FreeLibrary(ByVal hModule As IntPtr) As Boolean

    End Function
    <DllImport("kernel32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function GetProcAddress( _
    ByVal hModule As IntPtr, _
    <MarshalAs(UnmanagedType.LPStr)> ByVal lpProcName As String) _
    As IntPtr

    End Function
    <System.Runtime.InteropServices.DllImport("kernel32", EntryPoint:="CreateFileA", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function CreateFile( _
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer

    End Function
    <System.Runtime.InteropServices.DllImportAttribute("kernel32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function CloseHandle(ByVal hObject As Integer) As Integer

    End Function
    ''' <summary>
    ''' This overload copies raw bytes from an address given as an integer straight into a managed
    ''' BITMAPINFOHEADER.
    ''' </summary>
    <DllImportAttribute("kernel32", EntryPoint:="RtlMoveMemory", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Sub MoveMemory(ByRef dest As BITMAPINFOHEADER, ByVal Source As Integer, ByVal length As Integer)

    End Sub
    <DllImportAttribute("gdi32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function SetDIBits( _
    ByVal Pic_hDC As Integer, ByVal hBitmap As Integer, _
    ByVal nStartScan As Integer, ByVal nNumScans As Integer, _
    ByVal lpBits As IntPtr, ByVal lpBi As IntPtr, ByVal wUsage As Integer) As Integer

    End Function
    <DllImportAttribute("kernel32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function LocalFree(ByVal MemHandle As Integer) As Integer

    End Function
    <DllImportAttribute("kernel32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function LocalLock(ByVal MemHandle As Integer) As Integer

    End Function
    <DllImportAttribute("kernel32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function LocalUnlock(ByVal MemHandle As Integer) As Integer

    End Function
    <DllImportAttribute("kernel32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function LocalSize(ByVal MemHandle As Integer) As Integer

    End Function

    ''' <summary>
    ''' Both handles are unlocked before they are freed. GetPicture calls this on every early exit
    ''' and in its Catch, so the plugin's memory is returned on failure as well.
    ''' </summary>
    Private Shared Sub ReleaseDib(ByVal hBInfo As Integer, ByVal hBm As Integer)
        LocalUnlock(hBInfo)
        LocalUnlock(hBm)
        LocalFree(hBInfo)
        LocalFree(hBm)
    End Sub
    '   プラグイン実行時関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function ExecuteDelegate( _
      ByVal _hwnd As IntPtr, _
      <MarshalAs(UnmanagedType.LPStr)> ByVal _szCmdLine As String, _
      <MarshalAs(UnmanagedType.LPStr)> ByVal _szOutput As StringBuilder, _
      ByVal _dwSize As UInt32 _
    ) As Integer
    'プラグイン情報関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function GetPluginInfoDelegate(ByVal infono As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal buf As StringBuilder, ByVal buflen As Integer) As UInt32
    ' 読み込み可能判断関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function IsSupportedDelegate(<MarshalAs(UnmanagedType.LPStr)> ByVal filename As String, ByVal dw As UInt32) As UInt32

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure PictureInfo
        Public pLeft As Int32
        Public pTop As Int32
        Public sWidth As Int32
        Public sHeight As Int32
        Public x_density As Int16
        Public y_density As Int16
        Public colorDepth As Int16
        Public hInfo As Int32
    End Structure

    ''   画像情報関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function GetPictureInfoDelegate( _
      <MarshalAs(UnmanagedType.LPStr)> ByVal buf As String, _
      ByVal len As Integer, ByVal flag As Integer, _
      ByRef info As PictureInfo _
    ) As Integer

    '   画像変換関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function GetPictureDelegate( _
      <MarshalAs(UnmanagedType.LPStr)> ByVal buf As String, _
      ByVal len As Integer, _
      ByVal flag As Integer, _
      ByRef HBInfo As Integer, _
      ByRef HBm As Integer, _
      ByVal PrgressCallback As IntPtr, _
      ByVal lData As Integer _
    ) As Integer

    ''   アーカイブ情報関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function GetArchiveInfoDelegate( _
      <MarshalAs(UnmanagedType.LPStr)> ByVal buf As String, _
      ByVal len As Integer, _
      ByVal flag As Integer, _
      ByRef hInf() As HLOCAL _
    ) As Integer

    '  ファイル情報関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function GetFileInfoDelegate( _
      <MarshalAs(UnmanagedType.LPStr)> ByVal src As String, _
      ByVal len As Integer, _
      <MarshalAs(UnmanagedType.LPStr)> ByVal filename As String, _
      ByVal flag As Integer, _
      ByRef info As PictureInfo _
    ) As Integer

    ''' <summary>
    ''' Only stores the path. A folder that does not exist makes GetFiles throw inside GetImage,
    ''' whose outer Catch turns that into False.
    ''' </summary>
    Public Sub New(ByVal FolderPath As String)
        _FolderPath = FolderPath
    End Sub

#Region "画像の取得"
    ''' <summary>
    ''' Returns True only when a matching plugin decodes the file with result 0, and Bmp then holds
    ''' the image. Otherwise it returns False and leaves Bmp as it was, unless GetPicture set it
    ''' before returning a nonzero code.
    ''' </summary>
    Public Function GetImage(ByVal FilePath As String, ByRef Bmp As Bitmap) As Boolean

        Try
            Dim z As String
            Dim Ext As String = System.IO.Path.GetExtension(FilePath)
            ' GetFiles without a search option looks only at the top level of the folder, and the
            ' first plugin in enumeration order that claims the file is used.
            For Each f In System.IO.Directory.GetFiles(_FolderPath, "*.spi")


                '   プラグインをロード
                Dim hmod As IntPtr = LoadLibrary(f)
                If hmod = IntPtr.Zero Then
                    ' A plugin that fails to load is skipped and the search goes on with the
                    ' next one.
                    Continue For
                End If

                Try

                    '   プラグイン情報を取得
                    If GetPluginInfo(hmod, 0, z, 0) = True Then
                        ' Only plugins whose info string 0 has "I" as its third character go on to
                        ' IsSupported; a shorter or empty string gives "" here and the plugin is
                        ' passed over.
                        If Mid(z, 3, 1) = "I" Then
                            If IsSupported(hmod, FilePath) = True Then
                                ' The file path itself is passed as buf, with offset 0 and flag 0.
                                Dim a As Integer = GetPicture(hmod, FilePath, 0, 0, Bmp)
                                ' The first plugin that claims support decides the result; if its
                                ' decode fails, no later plugin is tried. The Finally still calls
                                ' FreeLibrary after this Return, and by then the Bitmap was built
                                ' from a managed byte array.
                                If a = 0 Then
                                    Return True
                                Else
                                    Return False
                                End If
                            End If
                        End If
                    End If


                Catch ex As Exception

                    ' This plugin is skipped and the next one is tried.

                Finally

                    '   プラグインをアンロード
                    FreeLibrary(hmod)

                End Try

            Next

            ' Reached when no plugin in the folder claimed the file.
            Return False

        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Calls the plugin's info function for entry infono into a buffer sized from buflen and
    ''' returns the text through buf. False means the plugin wrote nothing or the call threw.
    ''' </summary>
    Public Function GetPluginInfo(ByVal hmod As IntPtr, ByVal infono As Integer, ByRef buf As String, ByRef buflen As Integer) As Boolean

        Dim procName As String = "GetPluginInfo"
        Dim pProc As IntPtr = GetProcAddress(hmod, procName)
        Dim a As UInt32
        ' A missing export throws instead of returning False. In GetImage the plugin is then
        ' skipped.
        If pProc = IntPtr.Zero Then
            Throw New ApplicationException(procName & "のアドレスを取得できませんでした。")
        End If

        Try
            '   GetPluginInfo関数を実行
            Dim pluginInfoFunc As GetPluginInfoDelegate = _
              Marshal.GetDelegateForFunctionPointer(pProc, _
              GetType(GetPluginInfoDelegate))
            ' GetImage passes buflen 0, so the buffer gets the minimum capacity of 16, and that
            ' capacity is the length passed to the plugin.
            Dim _buf As New StringBuilder(Math.Max(buflen, 16))
            a = pluginInfoFunc(infono, _buf, _buf.Capacity)
            buf = _buf.ToString
            ' A return value of 0 from the plugin means no characters were written.
            If a = 0 Then Return False
            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens the file and hands both its name and the open handle to the plugin's IsSupported
    ''' export; any nonzero answer counts as supported.
    ''' </summary>
    Public Function IsSupported(ByVal hmod As IntPtr, ByVal filename As String) As Boolean

        Dim procName As String = "IsSupported"
        Dim pProc As IntPtr = GetProcAddress(hmod, procName)
        Dim a As UInt32
        If pProc = IntPtr.Zero Then
            Throw New ApplicationException(procName & "のアドレスを取得できませんでした。")
        End If

        Try
            '   IsSupported関数を実行
            Dim isSupportedFunc As IsSupportedDelegate = _
              Marshal.GetDelegateForFunctionPointer(pProc, _
              GetType(IsSupportedDelegate))
            ' The handle is passed as the plugin's second argument and closed right after the call
            ' returns.
            Dim a2 As Integer = CreateFile(filename, GENERIC_READ, 0, 0, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, 0)

            a = isSupportedFunc(filename, a2)
            CloseHandle(a2)
            If a = 0 Then Return False
            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Forwards its arguments unchanged and returns the plugin's code, with the UInt32 result
    ''' narrowed to Integer; -1 stands for an exception during the call.
    ''' </summary>
    Public Function GetPictureInfo(ByVal hmod As IntPtr, ByVal buf As String, _
      ByVal offset As Integer, ByVal flag As Integer, _
      ByRef picinfo As PictureInfo) As Integer

        Dim procName As String = "GetPictureInfo"
        Dim pProc As IntPtr = GetProcAddress(hmod, procName)
        If pProc = IntPtr.Zero Then
            Throw New ApplicationException(procName & "のアドレスを取得できませんでした。")
        End If

        Try
            '   GetPictureInfo関数を実行
            Dim pictureInfoFunc As GetPictureInfoDelegate = _
              Marshal.GetDelegateForFunctionPointer( _
              pProc, GetType(GetPictureInfoDelegate))
            Dim result As UInt32 = pictureInfoFunc( _
              buf, offset, flag, picinfo)

            Return result

        Catch ex As Exception

            Return -1

        End Try

    End Function

    ''' <summary>
    ''' Returns the plugin's code when the decoded data passes the size checks and becomes a Bitmap
    ''' in image. It returns -1 when locking or a size check fails or anything throws.
    ''' </summary>
    Public Function GetPicture(ByVal hmod As IntPtr, ByVal buf As String, _
      ByVal offset As Integer, ByVal flag As Integer, _
      ByRef image As Bitmap) As Integer


        Dim procName As String = "GetPicture"
        Dim pProc As IntPtr = GetProcAddress(hmod, procName)
        If pProc = IntPtr.Zero Then
            Throw New ApplicationException(procName & "のアドレスを取得できませんでした。")
        End If


        ' Declared outside the Try so the Catch can pass them to ReleaseDib.
        Dim hBm, hBInfo As Integer
        Try
            '   GetPicture関数を実行
            Dim pictureFunc As GetPictureDelegate = _
              Marshal.GetDelegateForFunctionPointer( _
              pProc, GetType(GetPictureDelegate))
            Dim result As UInt32 = pictureFunc( _
              buf, offset, flag, hBInfo, hBm, IntPtr.Zero, 0)


            '   Dibデータへのポインタを取得
            Dim binfo As BITMAPINFOHEADER
            Dim pbi As Long = LocalLock(hBInfo)
            Dim pbm As Long = LocalLock(hBm)
            ' The info block must hold at least the 40-byte header before MoveMemory reads it.
            If pbi = 0 OrElse pbm = 0 OrElse LocalSize(hBInfo) < Len(binfo) Then
                ReleaseDib(hBInfo, hBm)
                Return -1
            End If

            MoveMemory(binfo, pbi, Len(binfo))

            '   Dibデータの先頭にビットマップファイルヘッダを付加
            makeBitmapFileHeader(binfo)
            ' Guards both copies. For 8 bpp with a full palette, bfOffBits is 1078, so 1064 bytes
            ' (header and palette) must fit the info block, and bfSize - 1078 pixel bytes must fit
            ' the bits block.
            If CType(bf.bfOffBits, Long) - Marshal.SizeOf(bf) > LocalSize(hBInfo) OrElse _
              CType(bf.bfSize, Long) - bf.bfOffBits > LocalSize(hBm) Then
                ReleaseDib(hBInfo, hBm)
                Return -1
            End If
            ' A VB upper bound of bfSize gives bfSize + 1 elements, enough for header, palette and
            ' bits.
            Dim lpBits(CType(bf.bfSize, Integer)) As Byte
            ' Pins a boxed copy of bf so its 14 raw bytes can be copied to the front of lpBits.
            Dim hbf As GCHandle = GCHandle.Alloc(bf, GCHandleType.Pinned)

            Try
                Marshal.Copy(hbf.AddrOfPinnedObject, lpBits, 0, Marshal.SizeOf(bf))
            Catch ex As Exception
            Finally
                hbf.Free()
            End Try
            ' The info header and any palette go right after the file header, from offset 14 up to
            ' bfOffBits.
            Marshal.Copy(pbi, lpBits, CType(Marshal.SizeOf(bf), Integer), _
              CType(CType(bf.bfOffBits, Long) - Marshal.SizeOf(bf), Integer))
            ' The pixel bits start at bfOffBits, and bfSize - bfOffBits bytes are copied.
            Marshal.Copy(pbm, lpBits, CType(bf.bfOffBits, Integer), _
              CType(bf.bfSize - bf.bfOffBits, Integer))

            '   Bitmapオブジェクトを生成
            Dim ms As New MemoryStream(lpBits)
            ' Bitmap parses the assembled bytes as a complete bitmap file from the stream.
            image = New Bitmap(ms)

            LocalUnlock(hBInfo)
            LocalUnlock(hBm)
            LocalFree(hBInfo)
            LocalFree(hBm)

            ' The plugin's own return code is passed back; GetImage treats 0 as success.
            Return CType(result, Integer)

        Catch ex As Exception

            ReleaseDib(hBInfo, hBm)
            Return -1

        End Try

    End Function

    ''' <summary>
    ''' Shared state between makeBitmapFileHeader, which writes it, and GetPicture, which reads it
    ''' right after each call.
    ''' </summary>
    Dim bf As BITMAPFILEHEADER
    ''' <summary>
    ''' Computes the file header for a DIB. Each row is padded to a multiple of 4 bytes: width 100
    ''' at 24 bpp gives (2400 + 31) &gt;&gt; 3 = 303, masked to 300, so height 50 gives 15000 bytes.
    ''' bfOffBits is 14 + 40 = 54, and bfSize becomes 15054.
    ''' </summary>
    Private Sub makeBitmapFileHeader(ByVal bi As BITMAPINFOHEADER)

        bf.bfSize = CType(((bi.biWidth * bi.biBitCount + 31) >> 3 And -4) * bi.biHeight, UInt32)
        bf.bfOffBits = CType(Marshal.SizeOf(bf) + Marshal.SizeOf(bi), UInt32)

        ' Up to 8 bpp a palette of 4-byte entries follows the header. biClrUsed 0 means the full 1
        ' << bpp colours, so 8 bpp adds 256 * 4 = 1024 and bfOffBits becomes 1078.
        If bi.biBitCount <= 8 Then
            Dim ncolor As Integer = bi.biClrUsed
            If ncolor = 0 Then
                ncolor = 1 << bi.biBitCount
            End If
            bf.bfOffBits += CType(ncolor << 2, UInt32)
        End If

        ' bfSize so far holds only the pixel bytes; adding the offset gives the whole file length.
        bf.bfSize = bf.bfSize + bf.bfOffBits
        bf.bfType = csCore.SpiLoader.BM
        bf.bfReserved1 = 0
        bf.bfReserved2 = 0


    End Sub

#End Region

#Region "アーカイブ情報の取得"
    ''' <summary>
    ''' Passes the array ByRef for the plugin to fill with HLOCAL entries and returns the plugin's
    ''' code narrowed to Integer, or -1 if the call throws.
    ''' </summary>
    Public Function GetArchiveInfo(ByVal hmod As IntPtr, ByVal buf As String, _
  ByVal offset As Integer, ByVal flag As Integer, _
  ByRef picinfo() As HLOCAL) As Integer

        Dim procName As String = "GetArchiveInfo"
        Dim pProc As IntPtr = GetProcAddress(hmod, procName)
        If pProc = IntPtr.Zero Then
            Throw New ApplicationException(procName & "のアドレスを取得できませんでした。")
        End If

        Try
            '   GetArchiveInfo関数を実行
            Dim archiveInfoFunc As GetArchiveInfoDelegate = _
              Marshal.GetDelegateForFunctionPointer( _
              pProc, GetType(GetArchiveInfoDelegate))
            Dim result As UInt32 = archiveInfoFunc( _
              buf, offset, flag, picinfo)

            Return CType(result, Integer)

        Catch ex As Exception

            Return -1

        End Try

    End Function
#End Region

#Region "ファイル情報の取得"
    ''' <summary>
    ''' Asks the plugin about one named entry of the source buf and returns its code narrowed to
    ''' Integer, with -1 when the call throws.
    ''' </summary>
    Public Function GetFileInfo(ByVal hmod As IntPtr, ByVal buf As String, _
  ByVal offset As Integer, ByVal filename As String, ByVal flag As Integer, _
  ByRef info As PictureInfo) As Integer

        Dim procName As String = "GetFileInfo"
        Dim pProc As IntPtr = GetProcAddress(hmod, procName)
        If pProc = IntPtr.Zero Then
            Throw New ApplicationException(procName & "のアドレスを取得できませんでした。")
        End If

        Try
            '   GetFileInfo関数を実行
            Dim fileInfoFunc As GetFileInfoDelegate = _
              Marshal.GetDelegateForFunctionPointer( _
              pProc, GetType(GetFileInfoDelegate))

            ' Every null character is removed, so the entry name reaches the plugin as one
            ' continuous ANSI string.
            filename = Replace(filename, vbNullChar, "")

            Dim result As UInt32 = fileInfoFunc( _
              buf, offset, filename, flag, info)

            Return CType(result, Integer)

        Catch ex As Exception

            Return -1

        End Try

    End Function
#End Region

#Region "アーカイブの解凍"

    ''   アーカイブ内の画像ファイルを取得関数
    <UnmanagedFunctionPointer(CallingConvention.Winapi, CharSet:=CharSet.Ansi)> _
    Private Delegate Function GetFileDelegate( _
      <MarshalAs(UnmanagedType.LPStr)> ByVal src As String, _
      ByVal len As Integer, _
      <MarshalAs(UnmanagedType.LPStr)> ByVal dest As String, _
      ByVal flag As Integer, _
      ByVal PrgressCallback As IntPtr, _
      ByVal lData As Integer _
    ) As Integer

    ''' <summary>
    ''' Calls the plugin's GetFile with src, len, dest and flag, with no progress callback, and
    ''' returns its code narrowed to Integer, or -1 if the call throws.
    ''' </summary>
    Public Function GetFile(ByVal hmod As IntPtr, ByVal src As String, _
  ByVal len As Integer, ByVal dest As String, ByVal flag As Integer, _
  ByRef image As Bitmap) As Integer


        Dim procName As String = "GetFile"
        Dim pProc As IntPtr = GetProcAddress(hmod, procName)
        If pProc = IntPtr.Zero Then
            Throw New ApplicationException(procName & "のアドレスを取得できませんでした。")
        End If

        Try
            '   GetFile関数を実行
            Dim fileFunc As GetFileDelegate = _
              Marshal.GetDelegateForFunctionPointer( _
              pProc, GetType(GetFileDelegate))
            Dim result As UInt32 = fileFunc( _
              src, len, dest, flag, IntPtr.Zero, 0)


            Return CType(result, Integer)

        Catch ex As Exception

            Return -1

        End Try

    End Function
#End Region

End Class
