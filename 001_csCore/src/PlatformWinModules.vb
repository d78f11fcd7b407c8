Option Strict On
Option Explicit On


Imports System.Runtime.InteropServices

''' <summary>
''' Windows shell and kernel interop, plus a helper that turns a path's shell icon into a managed
''' Bitmap.
''' </summary>
Public Module PlatformWinModules


    ' ファイル取得に関係する定数

    Public Const SHGFI_ICON As Integer = &H100 ' アイコン
    ''' <summary>
    ''' Zero, so the large icon is what SHGetFileInfo returns when neither size flag is added to
    ''' SHGFI_ICON.
    ''' </summary>
    Public Const SHGFI_LARGEICON As Integer = &H0 ' 大きいアイコン
    Public Const SHGFI_SMALLICON As Integer = &H1 ' 小さいアイコン


    ''' <summary>
    ''' SHGetFileInfo writes into this structure by reference, so the field order and the fixed 260-
    ''' and 80-character buffers must match the native layout.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure SHFILEINFO
        Public hIcon As IntPtr ' : icon
        Public iIcon As IntPtr ' : icoIndex
        Public dwAttributes As Integer '  : SFGAO_ flags
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    ' 参照 http://pinvoke.net/default.aspx/shell32/SHGetFileInfo.html
    Declare Function SHGetFileInfo _
                    Lib "shell32.dll" Alias "SHGetFileInfo" ( _
    ByVal pszPath As String, _
    ByVal dwFileAttributes As Integer, _
    ByRef psfi As SHFILEINFO, _
    ByVal cbFileInfo As Integer, _
    ByVal uFlags As Integer) As IntPtr

    ' 参照 http://pinvoke.net/default.aspx/kernel32/SearchPath.html
    Declare Auto Function SearchPath Lib "kernel32" ( _
    <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpPath As String, _
    <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpFileName As String, _
    <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpExtension As String, _
    ByVal nBufferLength As UInteger, _
    ByVal lpBuffer As System.Text.StringBuilder, _
    ByRef lpFilePart As IntPtr) As UInteger

    ''' <summary>
    ''' Frees an icon handle that SHGetFileInfo returned in hIcon.
    ''' </summary>
    Declare Function DestroyIcon Lib "user32.dll" ( _
    ByVal hIcon As IntPtr) As Boolean

    ' パスを指定してフォルダのアイコンを取得する関数
    Public Function GetFolderIcon(ByVal path As String) As System.Drawing.Bitmap
        Dim hImgSmall As IntPtr '返されるシステムイメージリストへのハンドル
        ' Marshal.SizeOf of this value gives the native size that the call receives as cbFileInfo.
        Dim shinfo As New SHFILEINFO()

        ' SHGFI_ICON: アイコン取得
        hImgSmall = SHGetFileInfo( _
            path, _
            0, _
            shinfo, _
            Marshal.SizeOf(shinfo), _
            SHGFI_ICON _
        )

        ' With SHGFI_ICON the return value is nonzero on success and zero on failure, e.g. for a
        ' path that does not exist.
        If Not hImgSmall.Equals(IntPtr.Zero) Then
            ' Icon から Bitmap 取得
            Dim folderIcon As Icon = Icon.FromHandle(shinfo.hIcon)
            ' ToBitmap copies the image, so the icon and its handle can be released before
            ' returning.
            Dim folderBitmap As System.Drawing.Bitmap = folderIcon.ToBitmap()
            folderIcon.Dispose()
            ' Icon.FromHandle does not take ownership, so disposing the Icon leaves the native
            ' handle alive until DestroyIcon frees it.
            DestroyIcon(shinfo.hIcon)
            Return folderBitmap
        End If

        ' No icon: a blank one, since the callers add the result to an ImageList, which refuses Nothing.
        Return New System.Drawing.Bitmap(16, 16)

    End Function
End Module
