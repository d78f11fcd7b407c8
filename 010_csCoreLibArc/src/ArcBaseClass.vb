''' <summary>
''' 書庫クラスのベースクラス
''' </summary>
Public Class ArcBaseClass

    ''' <summary>DLLのファイル名</summary>
    Public DLLName As String

    ''' <summary>書庫ファイル名</summary>
    Public FileName As String

    ''' <summary>書庫内の画像ファイルのリスト</summary>
    Public Images As List(Of arFileInfo)
    ''' <summary>書庫内にファイルが有るなら真</summary>
    Public ImageExists As Boolean

    ''' <summary>書庫にパスワードがかけられていれば真</summary>
    Public isPassword As Boolean

    ''' <summary>書庫に付けられているパスワード</summary>
    Public Password As String

    ''' <summary>書庫操作中にエラーが有った場合内容が入る</summary>
    Public ErrMessage As String

    ''' <summary>書庫から展開されたファイルのパス</summary>
    Public SavedImagePath As String

    ''' <summary>書庫クラスの情報格納用構造体</summary>
    Public Structure arFileInfo
        ''' <summary>書庫内でのファイル名</summary>
        Public ArcFileName As String
        ''' <summary>書庫から取り出した時のファイル名</summary>
        Public FileName As String
        ''' <summary>パスワードが掛かっていたならtrue</summary>
        Public isPassword As Boolean
    End Structure

    ''' <summary>書庫内にあった画像の数</summary>
    ReadOnly Property ImageCount() As Integer
        Get
            ' Images stays Nothing until a derived GetImages has opened an archive, so read this
            ' count only after a successful GetImages.
            ImageCount = Images.Count
        End Get
    End Property

    ''' <summary>DLLが存在すればtrue</summary>
    Public Overridable Function Exists() As Boolean
        ' SearchPath returns zero when DLLName cannot be found on the search path. The buffer
        ' arguments are Nothing because only the found or not-found answer is used.
        If SearchPath(Nothing, DLLName, Nothing, 0, _
                Nothing, _
                Nothing) = 0 Then

            Exists = False
            Exit Function
        End If

        Exists = True
    End Function

    ''' <summary>DLLのバージョン</summary>
    Public Overridable Function GetVersion() As String

    End Function

    ''' <summary>書庫かどうか調べる</summary>
    ''' <param name="Path">確認するファイルのパス</param>
    ''' <returns>書庫ならTrueが返る</returns>
    Public Overridable Function CheckArchive(ByVal Path As String) As Boolean
    End Function

    ''' <summary>
    ''' The derived classes invert the DLL's own running flag, so True from them means the DLL call
    ''' returned False.
    ''' </summary>
    Public Overridable Function GetRunning() As Boolean

    End Function

    ''' <summary>画像を取得して表示できるようにする</summary>
    ''' <param name="Path">取得する書庫のパス</param>
    ''' <returns>成功すればTrue</returns>
    Public Overridable Function GetImages(ByVal Path As String) As Boolean

    End Function

    ''' <summary>書庫を展開する</summary>
    ''' <param name="Path">書庫のパス</param>
    ''' <param name="ExtractPath">展開先フォルダ</param>
    ''' <returns>成功ならTrueが返る</returns>
    Public Overridable Function ExtractArchive(ByVal Path As String, ByVal ExtractPath As String) As Boolean
        ' The base only records the archive's bare name in FileName and returns False. The derived
        ' versions run the actual extraction.
        SetFileName(Path)
    End Function

    ''' <summary>書庫から画像を取り出して一時フォルダに保存</summary>
    ''' <param name="Path">書庫のパス</param>
    ''' <param name="ExtractPath">展開して保存するディレクトリ</param>
    ''' <param name="i">展開するファイルの書庫内でのインデックス</param>
    Public Overridable Function SaveImages(ByVal Path As String, ByVal ExtractPath As String, ByVal i As Integer) As Boolean
        ' The folder is created first so that the extraction command run by a derived SaveImages
        ' has a target. ExtractPath is still unquoted at this point.
        If System.IO.Directory.Exists(ExtractPath) = False Then
            System.IO.Directory.CreateDirectory(ExtractPath)
        End If

        ' The base result stays False. The derived classes start from this value, so an early exit
        ' there reports failure.
        SetFileName(Path)
    End Function

    ''' <summary>
    ''' パスワード入力状況を表示
    ''' </summary>
    Public Function ShowPasswordForm() As Boolean
        ' パスワードを求めるフォームを表示する
        Dim dlg As New PasswordForm
        ShowPasswordForm = False

        ' Password is overwritten only when the user confirms with OK. On cancel the previous
        ' value is kept and False is returned.
        If dlg.ShowDialog() = DialogResult.OK Then
            Password = dlg.Password
            ShowPasswordForm = True
        End If
        ' The form is disposed only after Password has been copied out of it.
        dlg.Dispose()
    End Function

    ''' <summary>パスからディレクトリと拡張子を除いた名前をFileNameに設定する</summary>
    ''' <param name="Path">ディレクトリを含むファイル名</param>
    Private Sub SetFileName(ByVal Path As String)
        ' Example: C:\books\vol.01.lzh becomes vol.01.lzh after the directory step and vol.01
        ' after the extension step.
        FileName = Path

        ' Only the platform separator is checked, so a "/" in Path is left inside FileName.
        If InStr(FileName, IO.Path.DirectorySeparatorChar) > 0 Then
            FileName = Microsoft.VisualBasic.Mid(FileName, _
                    InStrRev(FileName, IO.Path.DirectorySeparatorChar) + 1)
        End If

        ' InStrRev finds the last dot, so only the final extension is cut. A name such as ".lzh"
        ' becomes an empty string.
        If InStr(FileName, ".") > 0 Then
            FileName = Microsoft.VisualBasic.Mid(FileName, 1, _
                    InStrRev(FileName, ".") - 1)
        End If
    End Sub

    ''' <summary>パスを""で囲み、展開先ディレクトリの末尾に/を付ける</summary>
    ''' <param name="Path">書庫のパス</param>
    ''' <param name="ExtractPath">展開して保存するディレクトリ</param>
    Public Sub ModifyPath(ByRef Path As String, ByRef ExtractPath As String)
        ' Quoting keeps a path that contains spaces together as one argument on the DLL command
        ' line.
        Path = """" & Path & """"

        ' Example: system/temporary becomes system/temporary/ and is then wrapped in double
        ' quotes. Callers strip the quotes again when they build a file path from it.
        If ExtractPath.EndsWith("/") = False Then
            ExtractPath = ExtractPath & "/"
        End If

        ExtractPath = """" & ExtractPath & """"
    End Sub

End Class
