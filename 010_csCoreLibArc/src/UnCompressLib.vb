' Extracts an archive with any archiver DLL chosen at run time, where funcName is the prefix of
' its exports. The DLL is loaded with LoadLibrary, and the functions named prefix+"GetVersion",
' prefix+"GetRunning", prefix+"CheckArchive" and the bare prefix are looked up with
' GetProcAddress. Each one is called through InvokeFunc of the Invoke DLL, which takes the
' function pointer as its first argument. The steps run in a fixed order: file check, load,
' version, busy check, archive check, path quoting and then the command; any failure throws an
' ApplicationException, and the module is always freed.
Imports System.Runtime.InteropServices

Public Class UnCompressLib

    ''' <summary>
    ''' The module handle and the function pointers are kept as Integer values throughout this
    ''' class.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="LoadLibrary")> _
    Private Shared Function LoadLibrary(ByVal lpLibFileName As String) As Integer
    End Function

    <DllImport("kernel32", EntryPoint:="FreeLibrary")> _
    Private Shared Function FreeLibrary(ByVal hLibModule As Integer) As Boolean
    End Function

    <DllImport("kernel32", EntryPoint:="GetProcAddress")> _
    Private Shared Function GetProcAddress(ByVal hModule As Integer, ByVal lpProcName As String) As Integer
    End Function

    ''' <summary>
    ''' All four Invoke declarations share the single export InvokeFunc and differ only in the
    ''' arguments passed after the pointer and the return type.
    ''' </summary>
    <DllImport("Invoke", EntryPoint:="InvokeFunc")> _
    Private Shared Function InvokeGetVersion(ByVal funcptr As Integer) As UInt16
    End Function

    <DllImport("Invoke", EntryPoint:="InvokeFunc")> _
    Private Shared Function InvokeGetRunning(ByVal funcptr As Integer) As Boolean
    End Function

    <DllImport("Invoke", EntryPoint:="InvokeFunc")> _
    Private Shared Function InvokeCheckArchive(ByVal funcptr As Integer, ByVal szFileName As String, ByVal iMode As Integer) As Boolean
    End Function

    <DllImport("Invoke", EntryPoint:="InvokeFunc")> _
    Private Shared Function InvokeMain(ByVal funcptr As Integer, ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal szOutput As String, ByVal dwSize As Integer) As Integer
    End Function

    '=========================================
    ' 機能   : 書庫の展開を行う
    ' 引数   : dllName    - DLL名
    '        : funcName   - 関数名
    '        : command    - コマンドライン
    '        : archiveFIle- 書庫ファイル（フルパス）
    '        : extractDir - 展開先ディレクトリ（フルパス）
    ' 戻り   : ApplicationException
    '=========================================
    Shared Sub ExtractArchive( _
        ByVal dllName As String, _
        ByVal funcName As String, _
        ByVal command As String, _
        ByVal archiveFile As String, _
        ByVal extractDir As String)

        Dim hLib As Integer
        Dim ret As Integer
        Dim funcptr As Integer

        '-------------------------------
        ' 書庫ファイル存在チェック
        '-------------------------------
        If System.IO.File.Exists(archiveFile) = False Then
            ' The archive's existence is checked before the DLL is loaded, so a missing file never
            ' loads the library.
            Throw New ApplicationException("ファイルが見つかりません")
        End If

        '-------------------------------
        ' dll操作辺
        '-------------------------------
        hLib = LoadLibrary(dllName)
        If hLib = 0 Then
            Throw New ApplicationException(dllName & "のロードに失敗しました")
        End If
        ' The Try starts only after a successful load, so the Finally block frees only a module
        ' that was actually loaded.
        Try
            '-------------------------------
            ' バージョン情報の取得
            '-------------------------------
            funcptr = GetProcAddress(hLib, funcName & "GetVersion")
            ' A missing GetVersion export is reported as the DLL not being installed; the version
            ' is only written to the console.
            If funcptr <> 0 Then
                Dim version As UInt16
                version = InvokeGetVersion(funcptr)
                Console.WriteLine("バージョン：{0}", version)
            Else
                Throw New ApplicationException(dllName & "がインストールされていません")
            End If

            '-------------------------------
            ' DLL動作中チェック
            '-------------------------------
            funcptr = GetProcAddress(hLib, funcName & "GetRunning")
            If funcptr <> 0 Then
                ' A True result from GetRunning means the DLL is busy, and extraction stops.
                If InvokeGetRunning(funcptr) = True Then
                    Throw New ApplicationException(dllName & "が動作中")
                End If
            Else
                Throw New ApplicationException(funcName & "GetRunningのアドレスが取得できませんでした")
            End If

            '-------------------------------
            ' 書庫チェック
            '-------------------------------
            funcptr = GetProcAddress(hLib, funcName & "CheckArchive")
            If funcptr <> 0 Then
                ' Mode 0 is passed to the DLL's CheckArchive; a False result rejects the file as
                ' an unsupported archive.
                If InvokeCheckArchive(funcptr, archiveFile, 0) = False Then
                    Throw New ApplicationException(archiveFile & "は対応書庫ではありません")
                End If
            Else
                Throw New ApplicationException(funcName & "CheckArchiveのアドレスが取得できませんでした")
            End If

            '-------------------------------
            ' パスに半角スペースが含まれる場合
            ' ”で囲む必要がある
            '-------------------------------
            If archiveFile.IndexOf(" "c) > 0 Then
                ' A path with a space after its first character is wrapped in double quotes so the
                ' command line keeps it as one argument, for example C:\My Files\a.rar becomes
                ' "C:\My Files\a.rar".
                archiveFile = """" & archiveFile & """"
            End If
            If extractDir.EndsWith("/") = False Then
                ' The slash is appended before any quoting, so a folder with spaces becomes "C:\my
                ' out/" with the slash inside the quotes.
                extractDir &= "/"
            End If
            If extractDir.IndexOf(" "c) > 0 Then
                extractDir = """" & extractDir & """"
            End If

            '-------------------------------
            ' 展開
            '-------------------------------
            funcptr = GetProcAddress(hLib, funcName)
            If funcptr <> 0 Then
                ' command is a format string that receives {0} for the archive and {1} for the
                ' folder; for example, "x {0} {1}" becomes x "C:\My Files\a.rar" C:\out/. The
                ' output buffer is null with size 0, so the DLL's messages are not collected.
                ret = InvokeMain(funcptr, 0, String.Format(command, archiveFile, extractDir), vbNullString, 0)
                If ret <> 0 Then
                    ' Error Process (Display error message and close DLL)
                    Throw New ApplicationException("書庫の展開に失敗しました")
                End If
            Else
                Throw New ApplicationException(funcName & "のアドレスが取得できませんでした")
            End If
        Finally
            If hLib <> 0 Then
                FreeLibrary(hLib)
            End If
        End Try
    End Sub

End Class
