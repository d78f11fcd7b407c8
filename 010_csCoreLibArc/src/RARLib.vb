' Lists the image entries of a RAR archive and extracts them through unrar32.dll, adding RAR
' handling to ArcBaseClass. GetImages opens the archive, enumerates it with UnrarFindFirst and
' UnrarFindNext into Images, and closes the handle before doing anything else. If any listed entry
' is encrypted, it repeatedly asks for a password and test-extracts the first image until that
' works. ExtractArchive unpacks the whole archive after EntriesStayInside confirms every entry
' resolves inside the target folder. SaveImages unpacks a single entry and records where it landed
' in SavedImagePath.
Imports System.Text
Imports System.Runtime.InteropServices
''' <summary>
''' RAR書庫の展開処理クラス
''' </summary>
''' <remarks></remarks>
Public Class RARLib
    Inherits ArcBaseClass

    Private Const FNAME_MAX32 As Integer = 512
    ''' <summary>
    ''' Buffer length for the entry name in tagINDIVIDUALINFO, one more than FNAME_MAX32.
    ''' </summary>
    Private Const FNAME_MAX32PLUS1 As Integer = 513

    ''' <summary>
    ''' ExactSpelling makes the marshaller look up exactly these export names, with no A or W suffix
    ''' added.
    ''' </summary>
    <DllImport("unrar32", EntryPoint:="UnrarGetVersion", ExactSpelling:=True)> _
    Private Shared Function UnrarGetVersion() As UShort
    End Function

    <DllImport("unrar32", EntryPoint:="UnrarGetRunning", ExactSpelling:=True)> _
    Private Shared Function UnrarGetRunning() As Boolean
    End Function

    <DllImport("unrar32", EntryPoint:="UnrarCheckArchive", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Private Shared Function UnrarCheckArchive( _
                        <MarshalAs(UnmanagedType.LPStr)> ByVal _szFileName As String, _
                        ByVal _iMode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Runs an unrar command line and writes the DLL's text output into _szOutput, up to _dwSize
    ''' characters; zero is treated as success.
    ''' </summary>
    <DllImport("unrar32", EntryPoint:="Unrar", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Private Shared Function Unrar( _
                        ByVal _hwnd As IntPtr, _
                        <MarshalAs(UnmanagedType.LPStr)> ByVal _szCmdLine As String, _
                        <MarshalAs(UnmanagedType.LPStr)> ByVal _szOutput As StringBuilder, _
                        ByVal _dwSize As UInteger) As Integer
    End Function

    ''' <summary>
    ''' Returns an archive handle, or 0 when the archive cannot be opened; every caller compares the
    ''' result with 0.
    ''' </summary>
    <DllImport("unrar32", EntryPoint:="UnrarOpenArchive", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Private Shared Function UnrarOpenArchive( _
                        ByVal _hwnd As IntPtr, _
                        <MarshalAs(UnmanagedType.LPStr)> ByVal _szFileName As String, _
                        ByVal _dwMode As UInteger) As Integer
    End Function

    <DllImport("unrar32", EntryPoint:="UnrarFindFirst", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Private Shared Function UnrarFindFirst( _
                        ByVal _harc As Integer, _
                        <MarshalAs(UnmanagedType.LPStr)> ByVal _szWildName As String, _
                        ByRef _lpSubInfo As tagINDIVIDUALINFO) As Integer
    End Function

    <DllImport("unrar32", EntryPoint:="UnrarFindNext", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Private Shared Function UnrarFindNext( _
                        ByVal _harc As Integer, _
                        ByRef _lpSubInfo As tagINDIVIDUALINFO) As Integer
    End Function

    <DllImport("unrar32", EntryPoint:="UnrarCloseArchive", ExactSpelling:=True, CharSet:=CharSet.Ansi)> _
    Private Shared Function UnrarCloseArchive(ByVal _harc As Integer) As Integer
    End Function

    <DllImport("unrar32", EntryPoint:="UnrarSetCursorMode", ExactSpelling:=True)> _
    Private Shared Function UnrarSetCursorMode(ByVal _CursorMode As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' Filled by UnrarFindFirst and UnrarFindNext for each entry; GetImages and EntriesStayInside
    ''' read only szFilename, and GetImages also reads szAttribute.
    ''' </summary>
    Private Structure tagINDIVIDUALINFO
        Dim dwOriginalSize As Integer
        Dim dwCompressedSize As Integer
        Dim dwCRC As Integer
        Dim uFlag As Integer
        Dim uOSType As Integer
        Dim wRatio As Short
        Dim wDate As Short
        Dim wTime As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=FNAME_MAX32PLUS1)> Public szFilename As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Public dummy1 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Public szAttribute As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Public szMode As String
    End Structure

    Public Sub New()
        MyBase.DLLName = "unrar32.dll"
    End Sub

    Public Overloads Function [Exists]() As Boolean
        Return MyBase.Exists
    End Function

    ''' <summary>
    ''' unrar32.dllのバージョンを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetVersion() As String
        ' Any failure of the native call, such as the DLL not being found, is turned into an
        ' ApplicationException saying the DLL is not installed.
        Dim Ver As String
        Try
            Dim iVer As UInt16 = UnrarGetVersion()
            ' The version number is returned as its decimal value in text.
            Ver = CStr(iVer)
        Catch
            Throw New ApplicationException(MyBase.DLLName & "がインストールされていません。")
        End Try
        Return Ver
    End Function

    ''' <summary>
    ''' 書庫チェック
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CheckArchive(ByVal Path As String) As Boolean
        Return UnrarCheckArchive(Path, 0)
    End Function

    ''' <summary>
    ''' DLL動作中チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetRunning() As Boolean
        '動作中だとfalse、初期状態ならtrue
        'GetRunningは動作中だと戻り値はtrue
        Return Not UnrarGetRunning()
    End Function

    ''' <summary>
    ''' Returns False only when the archive cannot be opened; otherwise it rebuilds Images and sets
    ''' ImageExists, and it throws if the password prompt is cancelled.
    ''' </summary>
    Public Overrides Function GetImages(ByVal Path As String) As Boolean
        Dim hArc As Integer
        Dim SubInfo As tagINDIVIDUALINFO
        Dim pr As Integer
        Dim repImage As arFileInfo
        Dim ret As Integer

        hArc = UnrarOpenArchive(IntPtr.Zero, Path, 0)
        If hArc <> 0 Then 'OK
            Me.Images = New Generic.List(Of arFileInfo)
            If (UnrarFindFirst(hArc, "*.*", SubInfo) = 0) Then
                ' Loop while find item  
                Do
                    ' Only entries accepted by csCoreModulesFile.CheckFile are listed.
                    If csCoreModulesFile.CheckFile(SubInfo.szFilename, False) Then
                        repImage = New arFileInfo
                        repImage.ArcFileName = SubInfo.szFilename
                        ' FileName keeps only the part after the last separator, while ArcFileName
                        ' keeps the stored path so SaveImages can find the entry; for example,
                        ' "dir/sub/a.jpg" becomes "a.jpg".
                        repImage.FileName = repImage.ArcFileName
                        If InStr(repImage.FileName, "/") > 0 Then
                            repImage.FileName = Mid(repImage.FileName, InStrRev(repImage.FileName, "/") + 1)
                        End If
                        If InStr(repImage.ArcFileName, "\") > 0 Then
                            repImage.FileName = Mid(repImage.FileName, InStrRev(repImage.FileName, "\") + 1)
                        End If
                        ' A trailing "G" in the attribute string marks the entry, and therefore
                        ' the whole archive, as password protected.
                        If Right(SubInfo.szAttribute, 1) = "G" Then
                            repImage.isPassword = True
                            Me.isPassword = True
                        Else
                            repImage.isPassword = False
                        End If
                        Me.Images.Add(repImage)
                    End If
                    pr = UnrarFindNext(hArc, SubInfo)
                Loop Until pr <> 0
            End If
            ' close archive  
            ret = UnrarCloseArchive(hArc)
            ' Images(0) exists here because isPassword is set only while an entry is being added.
            ' Each pass asks for a password and test-extracts that entry; only a successful
            ' extraction ends the loop, after the extracted file is deleted.
            If Me.isPassword Then
                Do
                    If Me.ShowPasswordForm() Then
                        If Me.SaveImages(Path, "system/temporary", 0) Then
                            If System.IO.File.Exists(Me.SavedImagePath) Then
                                System.IO.File.Delete(Me.SavedImagePath)
                                Exit Do
                            End If
                        End If
                    Else
                        ' Cancelling the prompt aborts the whole listing with an exception instead
                        ' of returning False.
                        Me.ErrMessage = "処理がキャンセルされました"
                        Throw New Exception(Me.ErrMessage)
                    End If
                Loop
            End If
            If Me.Images.Count = 0 Then
                Me.ImageExists = False
            Else
                Me.ImageExists = True
            End If
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' 書庫内の指定のファイルを解凍する
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <param name="ExtractPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Overrides Function ExtractArchive( _
                        ByVal Path As String, _
                        ByVal ExtractPath As String) As Boolean
        ' The containment check runs before ModifyPath, so it sees the paths exactly as they were
        ' passed in.
        MyBase.ExtractArchive(Path, ExtractPath)
        If Not EntriesStayInside(Path, ExtractPath) Then
            Throw New ApplicationException("書庫の展開に失敗しました。")
        End If
        Me.ModifyPath(Path, ExtractPath)

        Dim retbool As Boolean
        Dim cmdLine As New System.Text.StringBuilder(1024)
        Dim ret As Integer
        ' The x command keeps the folder structure stored in the archive. The StringBuilder
        ' receives the DLL's output text, which is then written to the console.
        ret = Unrar(IntPtr.Zero, _
                    String.Format("x {0} {1} *", Path, ExtractPath), _
                    cmdLine, _
                    cmdLine.Capacity)
        If ret <> 0 Then
            '' Error Process (Display error message and close DLL)  
            Throw New ApplicationException("書庫の展開に失敗しました。")
        End If
        Console.WriteLine(cmdLine.ToString)
        retbool = True

        Return retbool
    End Function

    ''' <summary>
    ''' 書庫内の全エントリの展開先が展開先フォルダ内に収まるかを確認する
    ''' </summary>
    Private Function EntriesStayInside(ByVal arcPath As String, ByVal destPath As String) As Boolean
        ' Returns False as soon as one entry would resolve outside destPath. If the archive cannot
        ' be opened, it returns True and leaves that failure to the Unrar call.
        Dim baseDir As String
        ' Surrounding quotes are removed so that a quoted destination resolves correctly; an empty
        ' destination means the current directory.
        Dim dest As String = If(destPath, "").Trim(""""c)
        If dest = "" Then
            baseDir = System.IO.Path.GetFullPath(Environment.CurrentDirectory)
        Else
            baseDir = System.IO.Path.GetFullPath(dest)
        End If
        ' The trailing separator makes the prefix test exact, so "C:\out\" does not match
        ' "C:\outside\x".
        If Not baseDir.EndsWith(IO.Path.DirectorySeparatorChar) Then
            baseDir &= IO.Path.DirectorySeparatorChar
        End If

        Dim SubInfo As tagINDIVIDUALINFO
        Dim hArc As Integer = UnrarOpenArchive(IntPtr.Zero, arcPath, 0)
        If hArc = 0 Then
            Return True
        End If
        Try
            If UnrarFindFirst(hArc, "*.*", SubInfo) = 0 Then
                Do
                    Dim target As String
                    Try
                        ' For example, with base "C:\out\", the entry "..\x.txt" resolves to
                        ' "C:\x.txt", which fails the prefix test. A name that GetFullPath rejects
                        ' also counts as outside.
                        target = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseDir, SubInfo.szFilename))
                    Catch
                        Return False
                    End Try
                    If Not target.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
                        Return False
                    End If
                Loop Until UnrarFindNext(hArc, SubInfo) <> 0
            End If
        Finally
            ' The Finally block closes the handle on every exit, including the early Return False
            ' inside the loop.
            UnrarCloseArchive(hArc)
        End Try
        Return True
    End Function

    Public Overloads Overrides Function SaveImages(ByVal Path As String, ByVal ExtractPath As String, ByVal i As Integer) As Boolean
        MyBase.SaveImages(Path, ExtractPath, i)
        Me.ModifyPath(Path, ExtractPath)
        UnrarSetCursorMode(False)

        ' The e command extracts without stored folders, so the file lands directly in
        ' ExtractPath. Only the entry name is quoted here.
        Dim cmdLine As String = "e -q " & Path & " " & ExtractPath & " """ & Me.Images(i).ArcFileName & """"
        Dim stBuff As New System.Text.StringBuilder(1024)
        Dim Ret As Integer

        Ret = Unrar(IntPtr.Zero, _
                    cmdLine, _
                    stBuff, _
                    stBuff.Capacity)
        ' Inq Error Process (Display error message and close DLL)
        If Ret <> 0 Then
            ' Clearing SavedImagePath on failure keeps callers from reading the path of an earlier
            ' extraction.
            Me.SavedImagePath = ""
            Return False
        End If
        ' This path relies on the flat e extraction and on ExtractPath ending in a separator;
        ' quotes are removed from the joined text, so "C:\tmp\" plus "a.jpg" gives "C:\tmp\a.jpg".
        Me.SavedImagePath = Replace(ExtractPath & Me.Images(i).FileName, """", "")
        Return True
    End Function


End Class
