''' <summary>
''' Licensing dialog: it shows the usage terms, builds a request key from the settings file's
''' creation date and the lowercased mail address, and checks an entered license key against a key
''' derived from that same date. The caller must pass the settings path to the constructor before
''' Load, because InitForm builds the shared LicenseLib from it and the other handlers use that
''' object. Each closing button sets LicenseMode, which the caller reads after the dialog closes. A
''' matching key is written to License.xlf.
''' </summary>
Public Class LicenseInputForm
    Private objLicensLib As LicenseLib
    Private c_SystemSettingPath As String
    Public Property SystemSettingPath() As String
        Get
            Return c_SystemSettingPath
        End Get
        Set(ByVal value As String)
            c_SystemSettingPath = value
        End Set
    End Property
    ''' <summary>
    ''' Set only by the three closing buttons; if the window is closed some other way it keeps its
    ''' initial value.
    ''' </summary>
    Private c_LicenseMode As xbLicenseMode
    Public ReadOnly Property LicenseMode() As xbLicenseMode
        Get
            Return c_LicenseMode
        End Get
    End Property
    Public Sub New(ByVal SettingFilePath As String)
        InitializeComponent()
        SystemSettingPath = SettingFilePath
    End Sub
    Private Sub InitForm()
        ' Must come before the mail address text is set below, because that assignment raises
        ' TextChanged, whose handler uses this object.
        objLicensLib = New LicenseLib(SystemSettingPath)
        Dim Msg As String = ""
        Msg &= "画像管理ソフト「ＸＢ」(Ver." & Application.ProductVersion.ToString & ")" & vbNewLine
        Msg &= vbNewLine
        Msg &= "【使用条件】" & vbNewLine
        Msg &= vbNewLine
        Msg &= "　当ソフトウェアを使用したことによって生じた、" & vbNewLine
        Msg &= "　いかなる結果、障害、事故等において、作者はその責任を負いません。" & vbNewLine
        Msg &= "　使用者様の判断及び責任のもと、ご使用下さい。" & vbNewLine
        Msg &= vbNewLine
        Msg &= "【試用(評価)およびライセンス登録について】" & vbNewLine
        Msg &= vbNewLine
        Msg &= "　・当ソフトウェアはシェアウェアです。" & vbNewLine
        Msg &= vbNewLine
        Msg &= "　・ライセンス未登録(評価モード)時は下記の機能制限があります。" & vbNewLine
        Msg &= vbNewLine
        Msg &= "　　①総画像数チェックによるインポート時の処理速度の低下" & vbNewLine
        Msg &= "　　②PDF画像のインポート機能が使えません" & vbNewLine
        Msg &= "　　③ZIP画像のインポート機能が使えません" & vbNewLine
        Msg &= "　　④ゴミ箱機能が使えません" & vbNewLine
        Msg &= "　　⑤編集機能使用不可" & vbNewLine
        Msg &= vbNewLine
        Msg &= "　・上記の制限された機能を有効化するにはライセンス登録をお願い致します。" & vbNewLine
        Msg &= vbNewLine
        Me.txtMSG.Text = Msg
        ' Prefills the address saved by the evaluation button on an earlier run.
        Me.txtMAIL_ADDRESS.Text = ReadConfig(SystemSettingPath, "Mail Address")
        Me.txtREQUEST_KEY.Text = ""
        Me.txtLICENSE_KEY.Text = ""
        ' An explicit call is needed because TextChanged does not fire when the loaded text equals
        ' the current text. Without it, the key fields and register button would not get their
        ' enabled state.
        Call txtMAIL_ADDRESS_TextChanged(Me.txtMAIL_ADDRESS, New System.EventArgs)
        Me.txtMAIL_ADDRESS.Select()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub

    Private Sub cmdRUN_EVALUATION_MODE_Click(sender As Object, e As EventArgs) Handles cmdRUN_EVALUATION_MODE.Click
        ' Only this path saves the address; registering and closing do not.
        WriteConfig(SystemSettingPath, "Mail Address", Me.txtMAIL_ADDRESS.Text)
        c_LicenseMode = xbLicenseMode.Evaluation
        Me.Close()
    End Sub
    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        c_LicenseMode = xbLicenseMode.None
        Me.Close()
    End Sub

    Private Sub cmdREGISTER_LICENSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdREGISTER_LICENSE.Click
        If Len(Me.txtLICENSE_KEY.Text) = 0 Then
            MsgBox("ライセンスキーが未設定です", MsgBoxStyle.Critical, "ライセンス登録エラー")
            Me.txtLICENSE_KEY.Select()
            Exit Sub
        End If
        With objLicensLib
            ' The expected key comes only from the config creation date with the "license"
            ' argument. The typed mail address plays no part in it, so this is a plain string
            ' comparison.
            Dim LicenseKey As String = .EncryptString(.ConfigCreateDate, "SystemSetting.cfg", "license")
            If LicenseKey = Me.txtLICENSE_KEY.Text Then
                '''''''''''''''''''''''''''''''''''''''''''''''SAVE
                Dim objEdit As New CatalogEdit("License.xlf")
                objEdit.Create()
                Dim objXml As New Xml.XmlDocument
                ' The relative file name resolves against the process's current working directory.
                objXml.Load("License.xlf")
                ' Clearing root first leaves exactly one LicenseKey element, even after repeated
                ' registrations.
                objXml("root").RemoveAll()
                Dim objElem As Xml.XmlElement = objXml.CreateElement("LicenseKey")
                objElem.InnerText = Me.txtLICENSE_KEY.Text
                objXml("root").AppendChild(objElem)
                objXml.Save("License.xlf")
                c_LicenseMode = xbLicenseMode.Full
                Me.Close()
            Else
                MsgBox("ライセンスキーが不正です", MsgBoxStyle.Critical, "ライセンス登録エラー")
                Me.txtLICENSE_KEY.Select()
            End If
        End With
    End Sub
    Private Sub txtMAIL_ADDRESS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMAIL_ADDRESS.TextChanged
        Dim address As String = LCase(Me.txtMAIL_ADDRESS.Text)
        If IsValidEmail(address) = True Then
            With objLicensLib
                Me.txtREQUEST_KEY.Text = .EncryptString(.ConfigCreateDate & "\" & address, "SystemSetting.cfg", "request")
            End With
            Me.txtREQUEST_KEY.Enabled = True
            Me.txtLICENSE_KEY.Enabled = True
            Me.cmdREGISTER_LICENSE.Enabled = True
        Else
            ' The fields are cleared and disabled together so that the link and copy handlers can
            ' use an empty request key to mean the address is invalid.
            Me.txtREQUEST_KEY.Text = ""
            Me.txtREQUEST_KEY.Enabled = False
            Me.txtLICENSE_KEY.Enabled = False
            Me.cmdREGISTER_LICENSE.Enabled = False
        End If
    End Sub
    Private Sub lnkMAIL_ADDRESS_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMAIL_ADDRESS.LinkClicked
        Try
            If Len(Me.txtMAIL_ADDRESS.Text) = 0 Then
                MsgBox("メールアドレスを入力して下さい")
                Me.txtMAIL_ADDRESS.Select()
                Exit Sub
            End If
            ' The request key is empty exactly when the address failed validation.
            If Len(Me.txtREQUEST_KEY.Text) = 0 Then
                MsgBox("メールアドレスが正しいか確認して下さい")
                Me.txtMAIL_ADDRESS.Select()
                Exit Sub
            End If

            ' The subject and body are percent-encoded as Shift_JIS bytes so that the Japanese
            ' text survives in the mailto URI.
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
            Dim body As String
            Dim subject As String
            Dim address As String = Me.lnkMAIL_ADDRESS.Text
            subject = "ライセンスキー申請"
            subject = System.Web.HttpUtility.UrlEncode(subject, enc)
            body = ""
            body &= vbNewLine
            body &= "※申請者名を必ず入力して下さい" & vbNewLine
            body &= vbNewLine
            body &= vbNewLine
            body &= "メールアドレス:" & Me.txtMAIL_ADDRESS.Text & vbNewLine
            body &= "申請キー:" & Me.txtREQUEST_KEY.Text & vbNewLine
            body &= vbNewLine
            body &= vbNewLine
            body &= "申請者名(フリガナ):" & vbNewLine
            body &= vbNewLine
            body = System.Web.HttpUtility.UrlEncode(body, enc)
            ' Process.Start hands the mailto URI to the default mail client. Any failure,
            ' including no registered client, lands in the Catch block.
            System.Diagnostics.Process.Start(String.Format("mailto:{0}?subject={1}&body={2}", address, subject, body))
        Catch ex As System.Exception
            MsgBox("メールクライアントソフトの起動に失敗しました")
        End Try
    End Sub
    Private Sub cmdSETCLIPBOARD_REQUEST_KEY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSETCLIPBOARD_REQUEST_KEY.Click
        ' This guard is needed because Clipboard.SetText throws on an empty string.
        If Len(Me.txtREQUEST_KEY.Text) = 0 Then Exit Sub
        System.Windows.Forms.Clipboard.SetText(Me.txtREQUEST_KEY.Text)
    End Sub
End Class
