Option Strict On
Option Explicit On

Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.IO

Public Class LicenseLib

    ''' <summary>
    ''' This is a relative name, so it is looked up in the process's current directory, not beside
    ''' the settings file.
    ''' </summary>
    Public Const LicenseFileName As String = "License.xlf"

    'generateKeyParameter（本ではsolt変数）
    Private Const request_solt As String = "xb_system_password_request_salt"
    ''' <summary>
    ''' EncryptString and DecryptString use the request salt only when type is exactly "request";
    ''' any other value, including "license", selects this one.
    ''' </summary>
    Private Const license_solt As String = "xb_system_password_license_salt"

    Private c_ConfigCreateDate As String
    Private c_SystemSettingPath As String
    Private c_LicenseMode As xbLicenseMode

    Public Property SystemSettingPath() As String
        Get
            Return c_SystemSettingPath
        End Get
        Set(ByVal value As String)
            c_SystemSettingPath = value
        End Set
    End Property
    Public ReadOnly Property LicenseMode() As xbLicenseMode
        Get
            Return c_LicenseMode
        End Get
    End Property
    Public ReadOnly Property ConfigCreateDate() As String
        Get
            Return c_ConfigCreateDate
        End Get
    End Property

    ''' <summary>
    ''' If the settings file does not exist, ConfigCreateDate stays Nothing.
    ''' </summary>
    Public Sub New(ByVal SettingFilePath As String)
        '
        ' 構成情報作成日時を特定文字へ変換してキーとする
        '

        SystemSettingPath = SettingFilePath

        '構成情報作成日時の取得
        If System.IO.File.Exists(SystemSettingPath) = True Then
            ' Parsing and reformatting normalize the stored date text. CDate parses with the
            ' current culture, and "/" and ":" in the pattern become that culture's separators, so
            ' the same date can give different strings under different cultures.
            c_ConfigCreateDate = CStr(Format(CDate(ReadConfig(SystemSettingPath, "Config Create Date")), "yyyy/MM/dd HH:mm:ss"))
        End If

    End Sub

    ''' <summary>
    ''' Starts in Evaluation and switches to Full only when a LicenseKey child of root equals the
    ''' expected key. Returns True in both modes and False only on an exception, such as a malformed
    ''' file or a missing root element.
    ''' </summary>
    Public Function GetLicense() As Boolean
        '
        ' ライセンスキーファイルを探し、ライセンスキーを読込む。
        ' fileNameはEncryptStringのpassword指定した文字列（ライセンスキーそのもの）。
        '

        Try
            c_LicenseMode = xbLicenseMode.Evaluation

            If System.IO.File.Exists(LicenseFileName) = True Then

                'ライセンスキーファイルが存在すればライセンスキーを読込む
                Dim xmlDoc As New Xml.XmlDocument
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(LicenseFileName)    'ライセンスキーはxml形式で保存している

                ' Only direct children of root are examined, and the first matching LicenseKey
                ' wins.
                For Each c As XmlNode In xmlDoc.Item("root")
                    ' The expected key is recomputed for each candidate. It is deterministic
                    ' because the key and IV come from a fixed password and salt, so the same date
                    ' always encrypts to the same Base64 text.
                    If c.Name = "LicenseKey" Then
                        '
                        ' req.datより作成したライセンスキーを読込む

                        '請求キー（リクエストキー）由来のライセンスキーと等しいか比較する
                        If c.InnerText = EncryptString(ConfigCreateDate, "SystemSetting.cfg", "license") Then
                            '
                            ' 正当なライセンスキーが発見できた時
                            '
                            c_LicenseMode = xbLicenseMode.Full

                            Return True
                        End If
                    End If
                Next


            End If


            Return True
        Catch ex As Exception
            GetLicense = False
        End Try


    End Function


    '
    ' 暗号化・復号関連
    '
    ' 参照都合上暗号化・復号をここへ作成
    '
#Region "Encrypt and decrypt"

    'AES暗号化
    Public Function EncryptString(ByVal sourceString As String, _
                                  ByVal password As String, ByVal type As String) As String
        'パスワードから共有キーと初期化ベクトルを作成
        Dim key() As Byte, iv() As Byte
        ' Defaults to a 256-bit key and a 128-bit block in CBC mode with PKCS7 padding, so key
        ' gets 32 bytes and iv 16.
        Dim aes As New System.Security.Cryptography.RijndaelManaged

        If type = "request" Then
            GenerateKeyFromPassword(password, aes.KeySize, key, aes.BlockSize, iv, request_solt)
        Else
            GenerateKeyFromPassword(password, aes.KeySize, key, aes.BlockSize, iv, license_solt)
        End If

        aes.Key = key
        aes.IV = iv

        Dim bytesToBeEncrypted() As Byte = System.Text.Encoding.UTF8.GetBytes(sourceString)

        '暗号化する
        Dim encrypt As System.Security.Cryptography.ICryptoTransform
        encrypt = aes.CreateEncryptor()

        Dim bytesEncrypted() As Byte
        ' Padding rounds the output up to the next 16-byte block and adds a full block when the
        ' input is already aligned, so 16 UTF-8 bytes become 32.
        bytesEncrypted = encrypt.TransformFinalBlock(bytesToBeEncrypted, 0, bytesToBeEncrypted.Length)
        encrypt.Dispose()

        ' Base64 turns 32 bytes into 44 characters.
        Return System.Convert.ToBase64String(bytesEncrypted)

    End Function

    'AES復号
    Public Function DecryptString(ByVal sourceString As String, _
                                  ByVal password As String, _
                                  ByVal type As String) As String
        'パスワードから共有キーと初期化ベクトルを作成
        Dim key() As Byte, iv() As Byte
        Dim aes As New System.Security.Cryptography.RijndaelManaged
        If type = "request" Then
            GenerateKeyFromPassword(password, aes.KeySize, key, aes.BlockSize, iv, request_solt)
        Else
            GenerateKeyFromPassword(password, aes.KeySize, key, aes.BlockSize, iv, license_solt)
        End If
        aes.Key = key
        aes.IV = iv

        ' Text that is not valid Base64 throws here; a wrong password or type usually fails later,
        ' when TransformFinalBlock removes the padding.
        Dim bytesToBeDecrypted() As Byte = System.Convert.FromBase64String(sourceString)

        '復号する
        Dim decrypt As System.Security.Cryptography.ICryptoTransform
        decrypt = aes.CreateDecryptor()

        Dim resultBytes() As Byte
        resultBytes = decrypt.TransformFinalBlock(bytesToBeDecrypted, 0, bytesToBeDecrypted.Length)
        decrypt.Dispose()

        Return System.Text.Encoding.UTF8.GetString(resultBytes)
    End Function

    'パスワードから共有キーと初期化ベクトルを生成する
    Private Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key() As Byte, _
                                        ByVal blockSize As Integer, ByRef iv() As Byte, ByVal soltkey As String)
        ' rijndaelManaged.Salt
        Dim salt() As Byte
        salt = System.Text.Encoding.UTF8.GetBytes(soltkey)

        ' PBKDF2 with HMAC-SHA1; the iteration count is set before any GetBytes call, so it takes
        ' effect.
        Dim deriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes(password, salt)
        deriveBytes.IterationCount = 1000

        key = deriveBytes.GetBytes(keySize \ 8)
        ' Key and IV are read in sequence from one derived stream, so with the defaults the IV is
        ' bytes 33 to 48 of the output.
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub

#End Region

End Class
