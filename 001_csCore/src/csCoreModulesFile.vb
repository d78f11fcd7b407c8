Imports System

Public Module csCoreModulesFile
    '=========================================================================
    'Filepathチェック:対応するファイルが対応する拡張子なのかを調べる
    '引数　:FilePath:ファイルパス
    '戻り値:チェック結果
    '=========================================================================
    Public Function CheckFile(ByVal FilePath As String, Optional ByVal FileAttributesCheck As Boolean = True) As Boolean
        Dim Extension As String
        Dim imageinfo As ManagedImageTypeInfo
        ' Takes the text after the last dot, lowercased. With no dot, InStrRev returns 0 and the
        ' whole path is used. It must equal one item of the ";" list, in a binary match, so the list
        ' extensions must be lowercase.
        Extension = LCase(Mid(FilePath, InStrRev(FilePath, ".") + 1))
        For Each imageinfo In GlobalResource.ManagedImageTypeList
            If Len(Extension) <> 0 AndAlso InStr(";" & imageinfo.Extension & ";", ";" & Extension & ";") > 0 Then
                If FileAttributesCheck = True Then
                    ' The attributes must equal exactly Normal or Archive. Any extra flag, such as
                    ' ReadOnly or Hidden, rejects the file. A missing file makes GetAttributes
                    ' throw.
                    If IO.File.GetAttributes(FilePath) = IO.FileAttributes.Normal Or _
                       IO.File.GetAttributes(FilePath) = IO.FileAttributes.Archive Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    '=========================================================================
    'FileHash取得:ハッシュを取得する
    '引数　:FilePath:ファイルパス
    '戻り値:ハッシュ
    '=========================================================================
        Public Function GetFileHash(ByVal FilePath As String) As String
            ' FileShare.Read lets other readers keep the file open while it is hashed.
            Dim fs As New System.IO.FileStream( _
                Filepath, _
                System.IO.FileMode.Open, _
                System.IO.FileAccess.Read, _
                System.IO.FileShare.Read)
            Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            Dim hash As Byte()
            Try
                hash = md5.ComputeHash(fs)
            Finally
                md5.Clear()
                fs.Close()
            End Try
            ' BitConverter gives "AB-CD-..."; lowercasing and removing dashes leaves a
            ' 32-character hex MD5 string.
            Dim result As String = System.BitConverter.ToString(hash).ToLower()
            result = result.Replace("-", "")
            Return result
        End Function
End Module
