' Lets the user switch two album-manager filters, kana and memo, on or off with checkboxes stored
' in a settings file. On load each box is checked only when ReadConfig returns exactly "true". OK
' writes both boxes back as "true" or "false" and closes with an OK result, while Cancel closes
' without writing. AlbumManagerSettingPath must be set before the form is shown, because Load
' reads from it.
Imports XB
Imports csCore
Imports System.Drawing
Imports csCore.CoreModules
Imports csCore.CatalogModules
Namespace Global.EVVORIA
Public Class AlbumManagerOptionForm
    Inherits csCore.Forms.csDialogBaseForm

#Region "プロパティ"
    '設定パス
    Private c_AlbumManagerSettingPath As String
    Public Property AlbumManagerSettingPath() As String
        Get
            Return c_AlbumManagerSettingPath
        End Get
        Set(ByVal value As String)
            c_AlbumManagerSettingPath = value
        End Set
    End Property
#End Region

#Region "初期化"
    Private Sub InitForm()

        'カナ制御フィルター
        Dim tmp As String
        ' A missing or other value leaves the box unchecked.
        tmp = ReadConfig(AlbumManagerSettingPath, "UseKanaFilter")
        If tmp = "true" Then
            chkUseKanaFilter.Checked = True
        Else
            chkUseKanaFilter.Checked = False
        End If

        'メモフィルター
        tmp = ReadConfig(AlbumManagerSettingPath, "UseMemoFilter")
        If tmp = "true" Then
            chkUseMemoFilter.Checked = True
        Else
            chkUseMemoFilter.Checked = False
        End If


    End Sub
#End Region

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'カナ制御フィルター
        If chkUseKanaFilter.Checked = True Then
            ' Both keys are rewritten on every OK, whether or not they changed.
            WriteConfig(AlbumManagerSettingPath, "UseKanaFilter", "true")
        Else
            WriteConfig(AlbumManagerSettingPath, "UseKanaFilter", "false")
        End If

        'メモフィルター
        If chkUseMemoFilter.Checked = True Then
            WriteConfig(AlbumManagerSettingPath, "UseMemoFilter", "true")
        Else
            WriteConfig(AlbumManagerSettingPath, "UseMemoFilter", "false")
        End If

        ' Setting DialogResult lets a caller of ShowDialog tell a save from a cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' Nothing is written here, so the stored settings stay as they were.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
End Namespace
