' Dialog that collects the destination project file and the inheritance options for exporting an
' item, currently only a queue, to another project. The caller sets CurrentProjectPath,
' DisplayType and ExportObjectName before showing the form, and Load passes them to InitForm. The
' browse button fills the path box. Start validates the path and, only on success, copies it and
' both checkbox states into the public properties and closes with OK. The caller should read
' AiteProjectPath and the inherit flags only after an OK result.
Imports csCore

Public Class QueueExportForm
    ''' <summary>カレントプロジェクトパス</summary>
    Public Property CurrentProjectPath As String
    ''' <summary>表示アイテムの種別</summary>
    Public Property DisplayType As xbFindType
    ''' <summary>エクスポートアイテムの名称</summary>
    Public Property ExportObjectName As String
    ''' <summary>エクスポート先のプロジェクトファイルパス</summary>
    Public Property AiteProjectPath As String
    ''' <summary>アルバム情報を継承するか</summary>
    Public Property ExportAlbumInherit As Boolean
    ''' <summary>タグ情報を継承するか</summary>
    Public Property ExportTagInherit As Boolean
    ''************************************************************************************************
    '''	<summary>初期化用プロシージャ</summary>
    ''************************************************************************************************
    Private Sub InitForm()
        '対象オブジェクト名
        Select Case DisplayType
            ' Only a queue gets a caption; any other type leaves the label as it was designed.
            Case Is = xbFindType.Queue
                Me.lblEXPORT_OBJECT_NAME.Text = "キュー【" & ExportObjectName & "】"
            Case Else
                '不明なデータ型
        End Select
        'プロジェクト選択部
        Me.txtPROJECT_PATH.Text = ""
        '追加設定チェック
        chkALBUM_INHERIT.Checked = True
        ' Both options start checked on every load, whatever the properties held before.
        chkTAG_INHERIT.Checked = True
        '
        Me.txtPROJECT_PATH.Select()
    End Sub
    ''************************************************************************************************
    '''	<summary>フォームロード時処理</summary>
    ''************************************************************************************************
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitForm reads the properties here, so they must be set before the form is shown.
        Call InitForm()
    End Sub
    ''************************************************************************************************
    '''	<summary>[エクスポート開始]クリック処理</summary>
    ''************************************************************************************************
    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click
        '入力チェック
        'プロジェクトファイルパスが空
        If Len(txtPROJECT_PATH.Text) = 0 Then
            ' Each check shows a message, returns focus to the path box and stops at the first
            ' failure, so the properties stay untouched.
            MsgBox("プロジェクトファイルのパスを指定して下さい")
            txtPROJECT_PATH.Select()
            Exit Sub
        End If
        '無効なファイルパス
        If Not System.IO.File.Exists(txtPROJECT_PATH.Text) Then
            MsgBox("ファイルが見つかりません")
            txtPROJECT_PATH.Select()
            Exit Sub
        End If
        '無効なファイルが指定されている
        If InStr(txtPROJECT_PATH.Text, "ProjectSetting.xpf", vbTextCompare) <= 0 Then
            ' This is a case-insensitive substring test anywhere in the path, so
            ' "D:\x\projectsetting.XPF" passes.
            MsgBox("無効なファイルが指定されています")
            txtPROJECT_PATH.Select()
            Exit Sub
        End If
        'カレントプロジェクトに対してのエクスポート
        If InStr(txtPROJECT_PATH.Text, CurrentProjectPath, vbTextCompare) > 0 Then
            ' This is also a substring test: with CurrentProjectPath "C:\P1", the path
            ' "C:\P1\ProjectSetting.xpf" is refused.
            MsgBox("カレントプロジェクトに対してのエクスポートは実行出来ません")
            txtPROJECT_PATH.Select()
            Exit Sub
        End If
        '設定値を記録
        AiteProjectPath = txtPROJECT_PATH.Text
        'アルバム情報を継承
        ExportAlbumInherit = chkALBUM_INHERIT.Checked
        'タグ情報を継承
        ExportTagInherit = chkTAG_INHERIT.Checked

        ' The caller receives OK only after every check has passed and the three properties are
        ' filled.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Call Me.Close()
    End Sub
    ''************************************************************************************************
    '''	<summary>[キャンセル]クリック処理</summary>
    ''************************************************************************************************
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' Properties are not reset here, so any values from earlier use of the form remain.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Call Me.Close()
    End Sub
    ''************************************************************************************************
    '''	<summary>[参照]クリック処理</summary>
    ''************************************************************************************************
    Private Sub cmdREF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdREF.Click
        Using OPF As New OpenFileDialog
            OPF.AddExtension = True
            OPF.DefaultExt = "xpf"
            OPF.Filter = "XBプロジェクトファイル(*.xpf)|*.xpf"
            ' The dialog opens in the application's startup folder, and AddExtension with
            ' DefaultExt appends ".xpf" to a typed name that has no extension.
            OPF.InitialDirectory = Application.StartupPath()
            If OPF.ShowDialog() = Windows.Forms.DialogResult.OK Then
                '設定反映
                Me.txtPROJECT_PATH.Text = OPF.FileName
            End If
        End Using
    End Sub
End Class
