Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' 7-zipの書庫を操作するクラス
''' </summary>
Public Class SevenZipLib
    Inherits ArcBaseClass

    ''' <summary>
    ''' The 7-zip32 entry points are bound by exact name, and string arguments are marshalled as
    ''' ANSI.
    ''' </summary>
    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipGetVersion() As UInt16
    End Function

    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipGetRunning() As Boolean
    End Function

    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipCheckArchive( _
        <MarshalAs(UnmanagedType.LPStr)> ByVal _szFileName As String, _
        ByVal _iMode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' This call runs a command line inside the DLL and fills _szOutput with at most _dwSize
    ''' characters of text. Any nonzero return is treated as failure by the callers below.
    ''' </summary>
    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZip( _
        ByVal _hwnd As IntPtr, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal _szCmdLine As String, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal _szOutput As StringBuilder, _
        ByVal _dwSize As UInt32) As Integer
    End Function

    ''' <summary>
    ''' The handle returned here feeds SevenZipFindFirst, SevenZipFindNext and SevenZipCloseArchive.
    ''' A value of 0 means the open failed.
    ''' </summary>
    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipOpenArchive( _
            ByVal _hwnd As IntPtr, _
            <MarshalAs(UnmanagedType.LPStr)> ByVal _szFileName As String, _
            ByVal _dwMode As UInt32) As Integer
    End Function

    Private Const FNAME_MAX32 As Integer = 512
    Private Const FNAME_MAX32PLUS1 As Integer = 513

    ''' <summary>
    ''' The DLL writes this structure during enumeration, so its field order, sizes and fixed inline
    ''' ANSI string lengths must not be changed.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure tagINDIVIDUALINFO
        Public dwOriginalSize As Integer
        Public dwCompressedSize As Integer
        Public dwCRC As Integer
        Public uFlag As Integer
        Public uOSType As Integer
        Public wRatio As Int16
        Public wDate As Int16
        Public wTime As Int16

        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=FNAME_MAX32PLUS1)> _
        Public szFilename As String

        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> _
        Public dummy1 As String

        ''' <summary>
        ''' Only the final character of this field is read, to mark an entry as encrypted.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> _
        Public szAttribute As String

        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> _
        Public szMode As String
    End Structure

    ''' <summary>
    ''' A result of 0 means _lpSubInfo now holds an entry. Any other value ends the enumeration loop
    ''' in GetImages.
    ''' </summary>
    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipFindFirst( _
            ByVal _harc As Integer, _
            <MarshalAs(UnmanagedType.LPStr)> ByVal _szWildName As String, _
            ByRef _lpSubInfo As tagINDIVIDUALINFO) As Integer
    End Function

    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipFindNext( _
        ByVal _harc As Integer, _
        ByRef _lpSubInfo As tagINDIVIDUALINFO) As Integer
    End Function

    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipCloseArchive( _
            ByVal _harc As Integer) As Integer
    End Function

    <DllImport("7-zip32", ExactSpelling:=True)> _
    Private Shared Function SevenZipSetCursorMode( _
            ByVal _CursorMode As Boolean) As Boolean
    End Function

    Public Sub New()
        MyBase.New()
        ' Exists uses DLLName for the SearchPath lookup, and GetVersion uses it in its
        ' not-installed message.
        DLLName = "7-zip32.dll"
    End Sub

    ''' <summary>
    ''' This is declared Shadows, so callers holding an ArcBaseClass reference reach the base Exists
    ''' instead. The outcome is identical.
    ''' </summary>
    Public Shadows Function Exists() As Boolean
        Exists = MyBase.Exists()
    End Function

    Public Overrides Function GetVersion() As String
        Try
            ' Any exception from the DLL call is rethrown as an ApplicationException saying
            ' DLLName is not installed. The UInt16 is returned as decimal text.
            Dim result As UInt16 = SevenZipGetVersion()
            GetVersion = result

        Catch
            Throw New _
                ApplicationException(DLLName & "がインストールされていません。")
        End Try
    End Function

    Public Overrides Function CheckArchive(ByVal Path As String) As Boolean
        Dim result As Boolean

        result = SevenZipCheckArchive(Path, 0)

        CheckArchive = result
    End Function

    Public Overrides Function GetRunning() As Boolean
        Dim result As Boolean

        ' The result is inverted, so this returns True when SevenZipGetRunning returns False.
        result = Not SevenZipGetRunning()

        GetRunning = result
    End Function

    Public Overrides Function GetImages(ByVal Path As String) As Boolean
        Dim INFO As tagINDIVIDUALINFO
        Dim hArc As Integer, ret As Integer

        hArc = SevenZipOpenArchive(IntPtr.Zero, Path, 0)

        ' When the archive cannot be opened, False is returned before Images is replaced.
        If hArc = 0 Then
            GetImages = False
            Exit Function
        End If

        ' Each successful open starts a new list, discarding any entries from a previous archive.
        Images = New List(Of arFileInfo)

        ret = SevenZipFindFirst(hArc, "*.*", INFO)

        If ret = 0 Then
            Do While ret = 0
                ' Entries rejected by CheckFile are left out, and the loop continues with the next
                ' one.
                If CheckFile(INFO.szFilename, False) = True Then
                    Dim image As New arFileInfo
                    image.ArcFileName = INFO.szFilename
                    image.FileName = image.ArcFileName

                    ' With both strips, dir/sub\pic.png becomes sub\pic.png and then pic.png.
                    ' ArcFileName keeps the full name that the extraction command needs.
                    If InStr(image.FileName, "/") > 0 Then
                        image.FileName = Mid(image.FileName, _
                                InStrRev(image.FileName, "/") + 1)
                    End If

                    If InStr(image.ArcFileName, "\") > 0 Then
                        image.FileName = Mid(image.FileName, _
                                InStrRev(image.FileName, "\") + 1)
                    End If

                    ' An encrypted entry sets both its own flag and the archive-wide isPassword,
                    ' and the archive-wide flag drives the loop below.
                    If Right(INFO.szAttribute, 1) = "G" Then
                        image.isPassword = True
                        isPassword = True
                    Else
                        image.isPassword = False
                    End If

                    Images.Add(image)
                End If

                ret = SevenZipFindNext(hArc, INFO)
            Loop
        End If

        ' The archive is closed before any extraction attempt, because SaveImages works from the
        ' path through a separate DLL command.
        ret = SevenZipCloseArchive(hArc)

        ' The password prompt repeats until entry 0 extracts into system/temporary and the file is
        ' found. That file is then removed. Cancelling raises an exception, so the method
        ' continues only after a successful trial.
        If isPassword = True Then
            Do
                If ShowPasswordForm() = True Then
                    If SaveImages(Path, "system/temporary", 0) = True Then
                        If System.IO.File.Exists(SavedImagePath) = True Then
                            System.IO.File.Delete(SavedImagePath)
                            Exit Do
                        End If
                    End If
                Else
                    ErrMessage = "処理がキャンセルされました"
                    Throw New Exception(ErrMessage)
                End If
            Loop
        End If

        ' Even with no accepted entries the method returns True. ImageExists is then False.
        If Images.Count = 0 Then
            ImageExists = False
        Else
            ImageExists = True
        End If

        GetImages = True
    End Function

    Public Overrides Function ExtractArchive(ByVal Path As String, ByVal ExtractPath As String) As Boolean
        Dim ret As Boolean
        ' The base call only sets FileName here, and its return value is discarded.
        MyBase.ExtractArchive(Path, ExtractPath)
        ' Path and ExtractPath are now quoted, and ExtractPath ends with "/".
        ModifyPath(Path, ExtractPath)
        Dim szOutput As New StringBuilder(1024)
        Dim result As Integer

        ' The command "x archive folder/ *" targets every entry, and up to 1024 characters of
        ' output are kept.
        result = SevenZip(IntPtr.Zero, _
            String.Format("x {0} {1} *", Path, ExtractPath), _
            szOutput, szOutput.Capacity)

        ' A nonzero result raises an exception, so any return from this method is True.
        If result <> 0 Then
            Throw New ApplicationException("書庫の展開に失敗しました。")
        End If

        ret = True
        Console.WriteLine(szOutput.ToString())

        ExtractArchive = ret
    End Function

    Public Overrides Function SaveImages(ByVal Path As String, ByVal ExtractPath As String, ByVal i As Integer) As Boolean
        ' The base call creates the target folder and sets FileName. Its False result is returned
        ' if the command below fails.
        SaveImages = MyBase.SaveImages(Path, ExtractPath, i)

        ModifyPath(Path, ExtractPath)

        SevenZipSetCursorMode(False)

        Dim tmp As String
        ' The command is "e archive folder/ entry". Double quotes inside the entry name are
        ' dropped before quoting it. Images(i) throws when i is out of range or Images is Nothing.
        tmp = "e " & Path & " " & ExtractPath & _
                " """ & Replace(Images(i).ArcFileName, """", "") & """"
        Dim szOutput As New StringBuilder(1024)
        Dim result As Integer

        result = SevenZip(IntPtr.Zero, _
            tmp, szOutput, szOutput.Capacity)

        ' SavedImagePath is reset on failure, so a path from an earlier call does not survive.
        If result <> 0 Then
            SavedImagePath = ""
            Exit Function
        End If

        ' Example: with ExtractPath system/temporary, the quoted system/temporary/ joined with
        ' pic.png gives system/temporary/pic.png once the quotes are removed.
        SavedImagePath = Replace(ExtractPath & Images(i).FileName, """", "")
        SaveImages = True
    End Function
End Class
