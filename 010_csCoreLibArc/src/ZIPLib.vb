Imports System.Runtime.InteropServices
Imports System.Text

Public Class ZIPLib
    Inherits ArcBaseClass

#Region "外部宣言"

#Region "1)基本情報取得"

    ''' <summary>
    ''' Returns the DLL version as a raw number, which GetVersion only turns into text, e.g. 612
    ''' becomes "612".
    ''' </summary>
    Private Declare Function UnZipGetVersion Lib "unzip32" Alias "UnZipGetVersion" () As UShort


#End Region

#Region "2)実行終了の検知"

    Private Declare Function UnZipGetRunning Lib "unzip32" Alias "UnZipGetRunning" () As Boolean

#End Region

#Region "3)アーカイブの簡易考査"

    Private Declare Function UnZipCheckArchive Lib "unzip32" Alias "UnZipCheckArchive" (<MarshalAs(UnmanagedType.LPStr)> ByVal _szFileName As String, ByVal _iMode As Integer) As Boolean

#End Region


#Region "6)DLL経由でコマンド実行＆アーカイブのオープン"

    Private Declare Function UnZip Lib "unzip32" Alias "UnZip" (ByVal _hwnd As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal _szCmdLine As String, <MarshalAs(UnmanagedType.LPStr)> ByVal _szOutput As StringBuilder, ByVal _dwSize As UInteger) As Integer

#End Region

#Region "10)インタフェース17：アーカイブのオープン／クローズ／書庫ファイル検索"

    Private Declare Function UnZipOpenArchive Lib "unzip32" Alias "UnZipOpenArchive" (ByVal _hwnd As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal _szFileName As String, ByVal _dwMode As UInteger) As Integer

#End Region

#Region "11)インタフェース18：書庫ファイルの列挙"

    Private Declare Function UnZipFindFirst Lib "unzip32" Alias "UnZipFindFirst" (ByVal _harc As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal _szWildName As String, ByRef _lpSubInfo As tagINDIVIDUALINFO) As Integer

    Private Declare Function UnZipFindNext Lib "unzip32" Alias "UnZipFindNext" (ByVal _harc As Integer, ByRef _lpSubInfo As tagINDIVIDUALINFO) As Integer

#End Region

#Region "16)interface35 アーカイブのオープン／クローズ／書庫ファイル検索 (Ex)"

    Private Declare Function UnZipCloseArchive Lib "unzip32" Alias "UnZipCloseArchive" (ByVal _harc As Integer) As Integer

#End Region

#Region "18)マウスカーソルの表示を制御する"

    Private Declare Function UnZipSetCursorMode Lib "unzip32" Alias "UnZipSetCursorMode" (ByVal _CursorMode As Boolean) As Boolean

#End Region

#End Region

#Region "DLLの構造体"

    ''' <summary>
    ''' サブファイル属性をあらわす構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure tagINDIVIDUALINFO
        ''' <summary>
        ''' The native DLL fills this structure in field order, so the order, types and SizeConst
        ''' values must not change.
        ''' </summary>
        Dim dwOriginalSize As Integer
        Dim dwCompressedSize As Integer
        Dim dwCRC As Integer
        Dim uFlag As Integer
        Dim uOSType As Integer
        Dim wRatio As Short
        Dim wDate As Short
        Dim wTime As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=FNAME_MAX32PLUS1)> Dim szFilename As String  '//ファイル名
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim dummy1 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim szAttribute As String '//属性
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim szMode As String
    End Structure

#End Region

#Region "定数"

    Private Const FNAME_MAX32 As Integer = 512
    ''' <summary>
    ''' FNAME_MAX32 plus one, because a ByValTStr field's SizeConst also counts the terminating
    ''' null.
    ''' </summary>
    Private Const FNAME_MAX32PLUS1 As Integer = 513

#End Region

    Public Sub New()
        '書庫DLL名
        DLLName = "unzip32.dll"

    End Sub

    ''' <summary>
    ''' DLLが存在するか調査する
    ''' </summary>
    ''' <returns>存在すればTrueを返す</returns>
    ''' <remarks></remarks>
    Public Overloads Function Exists() As Boolean
        Exists = MyBase.Exists()
    End Function


    ''' <summary>
    ''' DLLのバージョンを取得する
    ''' </summary>
    ''' <returns>バージョン情報を返す</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetVersion() As String
        Dim i As UShort
        Try
            ' Any exception from the native call is caught, including a missing DLL, and is
            ' reported as the DLL not being installed.
            i = UnZipGetVersion()
            Return CStr(i)
        Catch
            Throw New ApplicationException(DLLName & "がインストールされていません。")
        End Try
    End Function

    ''' <summary>
    ''' ZIPファイルの検査を行う
    ''' </summary>
    ''' <param name="Path">検査するZIPファイルへのパス</param>
    ''' <returns>正常であればTrueを返す</returns>
    ''' <remarks></remarks>
    Public Overrides Function CheckArchive(ByVal Path As String) As Boolean
        Return UnZipCheckArchive(Path, 0)
    End Function

    ''' <summary>
    ''' 処理が完了したかを返す
    ''' </summary>
    ''' <returns>完了していればTrueを返す</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetRunning() As Boolean
        ' The DLL reports True while it is running, so the result is inverted.
        Return Not UnZipGetRunning()
    End Function

    ''' <summary>
    ''' ZIP内に含まれる画像ファイルを取得する
    ''' </summary>
    ''' <param name="Path">対象ファイルへのパス</param>
    ''' <returns>正常終了した場合はTrueを返す</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetImages(ByVal Path As String) As Boolean
        Dim lpSubInfo As tagINDIVIDUALINFO
        Dim iRtn As Integer
        Dim hArc As Integer
        Dim item As arFileInfo

        ' A handle of 0 means the archive could not be opened; Images is then left as it was.
        hArc = UnZipOpenArchive(IntPtr.Zero, Path, 0)
        If hArc = 0 Then
            Return False
        End If

        ' Images is rebuilt on every call, so indexes from an earlier call no longer apply.
        Images = New System.Collections.Generic.List(Of arFileInfo)

        ' FindFirst and FindNext return 0 when they have filled lpSubInfo with an entry; any other
        ' value ends the loop.
        iRtn = UnZipFindFirst(hArc, "*.*", lpSubInfo)
        If iRtn = 0 Then
            Do
                ' Only entries accepted by CheckFile are listed; the full archive path is kept for
                ' extraction and FileName keeps only the part after the last separator.
                If CheckFile(lpSubInfo.szFilename, False) Then
                    item = New arFileInfo
                    item.ArcFileName = lpSubInfo.szFilename
                    item.FileName = item.ArcFileName
                    ' For example "dir/sub/a.jpg" becomes "a.jpg", and "dir\a.jpg" is cut at the
                    ' backslash the same way.
                    If InStr(item.FileName, "/") > 0 Then
                        item.FileName = Mid(item.FileName, InStrRev(item.FileName, "/") + 1)
                    End If
                    If InStr(item.ArcFileName, "\") > 0 Then
                        item.FileName = Mid(item.FileName, InStrRev(item.FileName, "\") + 1)
                    End If
                    ' An entry whose attribute text ends in "G" is treated as password-protected,
                    ' which marks both the entry and the whole archive.
                    If (Microsoft.VisualBasic.Right(lpSubInfo.szAttribute, 1) = "G") Then
                        item.isPassword = True
                        isPassword = True
                    Else
                        item.isPassword = False
                    End If
                    Images.Add(item)
                End If
                iRtn = UnZipFindNext(hArc, lpSubInfo)
            Loop While CBool(iRtn = 0)
        End If
        ' The handle is closed after enumeration whether or not any entry was found.
        iRtn = UnZipCloseArchive(hArc)

        ' The password is checked by extracting entry 0 to a scratch folder. A failed extraction,
        ' or one that leaves no file, prompts again. A successful test file is deleted because it
        ' is only a check.
        If isPassword = True Then
            ' パスワードファイルが存在する場合、
            While True
                If ShowPasswordForm() Then    ' パスワードが設定されていなければ入力フォームを開く
                    If SaveImages(Path, "system/temporary", 0) Then
                        If (IO.File.Exists(SavedImagePath)) Then
                            IO.File.Delete(SavedImagePath)
                            Exit While
                        End If
                    End If
                Else
                    ' キャンセルボタンを押されたらエラー
                    ErrMessage = "処理がキャンセルされました"
                    Throw New System.Exception(ErrMessage)
                End If
            End While
        End If


        ' ImageExists reflects only the entries kept by CheckFile, so an archive with other files
        ' can still give False.
        If Images.Count = 0 Then
            ImageExists = False
        Else
            ImageExists = True
        End If
        Return True

    End Function

    ''' <summary>
    ''' ZIPを展開する
    ''' </summary>
    ''' <param name="Path">対象ファイルへのパス</param>
    ''' <param name="ExtractPath">展開先のパス</param>
    ''' <returns>正常終了した場合はTrueを返す</returns>
    ''' <remarks></remarks>
    Public Overrides Function ExtractArchive(ByVal Path As String, ByVal ExtractPath As String) As Boolean
        ' The base implementation runs before ModifyPath, and both get the caller's values.
        MyBase.ExtractArchive(Path, ExtractPath)

        ModifyPath(Path, ExtractPath)

        Dim argstr As String
        Dim IsFinished As Boolean
        Dim output As New StringBuilder(1024)
        Dim ret As Integer

        ' For example Path "a.zip" and ExtractPath "out\" give "x a.zip out\ *", extracting every
        ' entry.
        argstr = String.Format("x {0} {1} *", Path, ExtractPath)
        ' A nonzero return means failure and raises an exception; on success the DLL's text in
        ' output is written to the console.
        ret = UnZip(IntPtr.Zero, argstr, output, output.Capacity)
        If ret <> 0 Then
            Throw New ApplicationException("書庫の展開に失敗しました。")
        End If
        System.Console.WriteLine(output.ToString()) 'とりあえず、標準出力に表示する

        IsFinished = True
        Return IsFinished

    End Function

    ''' <summary>
    ''' ZIPファイル内の画像ファイルを取り出す
    ''' </summary>
    ''' <param name="Path">対象ファイルへのパス</param>
    ''' <param name="ExtractPath">展開先のパス</param>
    ''' <param name="i">対象ファイルのインデックス</param>
    ''' <returns>正常終了した場合はTrueを返す</returns>
    ''' <remarks></remarks>
    Public Overrides Function SaveImages(ByVal Path As String, ByVal ExtractPath As String, ByVal i As Integer) As Boolean
        MyBase.SaveImages(Path, ExtractPath, i)

        ModifyPath(Path, ExtractPath)

        'ミューテックスもウィンドウも関係なく実行
        UnZipSetCursorMode(False)

        Dim argstr As String
        ' GetImages must have filled Images first, and i must be a valid index into it.
        Dim arcFileName As String = Images.Item(i).ArcFileName

        ' 引用符を含む書庫内ファイル名はコマンドラインで正しく括れないため展開しない
        If arcFileName Is Nothing OrElse arcFileName.IndexOf(""""c) >= 0 Then
            SavedImagePath = ""
            Return False
        End If

        ' The password is placed right after -P inside quotes. The archive entry name is quoted
        ' because it may contain spaces, and the check above keeps that quoting well formed.
        If isPassword = True Then
            argstr = _
                "-x --i -o -j ""-P" & _
                Password & _
                """  " & Path & " " & ExtractPath & _
                " """ & arcFileName & """"
        Else
            argstr = _
            "-x --i -o -j -qUdee " & Path & " " & ExtractPath & _
            " """ & arcFileName & """"
        End If

        Dim output As New StringBuilder(1024)
        Dim ret As Integer
        ' On failure SavedImagePath is cleared and False is returned instead of throwing, so
        ' GetImages's password loop can prompt again.
        ret = UnZip(IntPtr.Zero, argstr, output, output.Capacity)
        If ret <> 0 Then
            SavedImagePath = ""
            Return False
        End If

        ' No separator is inserted, so this is only a full path when ExtractPath ends in one;
        ' double quotes are stripped from the joined text.
        SavedImagePath = Replace(ExtractPath & Images.Item(i).FileName, """", "")

        Return True
    End Function

End Class

''' <summary>
''' ZIPライブラリでの取り扱い形式
''' </summary>
''' <remarks></remarks>
Public Structure ZipFileInfo
    ' ヘッダー情報
    Dim Header() As ZipHeaderInfo    ' ZIP内に含まれるファイルヘッダーのリスト

End Structure

''' <summary>
''' ZIPに含まれる画像ファイルの情報
''' </summary>
''' <remarks></remarks>
Public Structure ZipHeaderInfo
    Dim FileName As String
    Dim Compression As String
    Dim NamePadding As Integer
    Dim Start As Integer
    Dim Length As Integer
    Dim FileNameStart As Integer
    Dim FileNameLength As Integer

End Structure

''' <summary>
''' ZIPファイル内の該当Imageヘッダー情報
''' </summary>
''' <remarks></remarks>
Public Structure ZIPImageInfo
    Dim FolderName As String
    Dim FileName As String
    Dim Compression As String
    Dim Start As Integer
    Dim Length As Integer

End Structure

''' <summary>
''' ZIPファイル内の該当ファイルの情報
''' </summary>
''' <remarks></remarks>
Public Structure ZIPInfo
    Dim FileName As String
    Dim FolderPath As String
    Dim FileSize As Integer
    Dim CreationDate As Date
    Dim ModDate As Date

End Structure
