' Lets the user turn the memo filter on or off, stored as the "UseMemoFilter" entry of the
' settings file at QueueManagerSettingPath. Loading the form reads that entry into the checkbox.
' OK writes the checkbox state back and closes with DialogResult.OK, while Cancel closes without
' writing. The caller must set QueueManagerSettingPath before the form loads, because the load
' step reads from it.
Imports csCore

Public Class QueueManagerOptionForm

    Private c_QueueManagerSettingPath As String '新着マネージャの設定格納path
    Public Property QueueManagerSettingPath() As String
        Get
            Return Me.c_QueueManagerSettingPath
        End Get
        Set(ByVal value As String)
            Me.c_QueueManagerSettingPath = value
        End Set
    End Property

    '------------------------------------------------------------
    'フォームの初期化
    '------------------------------------------------------------
    Private Sub InitForm()

        'メモフィルターの使用フラグを取得し、チェックを反映する
        Dim ret As String
        ret = CatalogModules.ReadConfig(Me.QueueManagerSettingPath, "UseMemoFilter")
        ' Only the exact string "true" checks the box, so any other value returned by ReadConfig
        ' shows the filter as off.
        If ret = "true" Then
            chkUseMemoFilter.Checked = True
        Else
            chkUseMemoFilter.Checked = False
        End If

    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'メモフィルターの使用有無を設定ファイルに書き込む
        If chkUseMemoFilter.Checked = True Then
            ' Writes lowercase "true"/"false", which are the strings InitForm compares against on
            ' the next load.
            CatalogModules.WriteConfig(Me.QueueManagerSettingPath, "UseMemoFilter", "true")
        Else
            CatalogModules.WriteConfig(Me.QueueManagerSettingPath, "UseMemoFilter", "false")
        End If

        ' The caller can check DialogResult to tell whether the setting was written.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
