' Lets the user turn the tag manager's kana and memo filters on or off, storing each as a "true"
' or "false" string in a settings file. On load, the checkboxes are filled from ReadConfig. OK
' writes both values back with WriteConfig and closes with DialogResult.OK, while Cancel closes
' without writing. TagManagerSettingPath must be set before the form loads, since every read and
' write uses it.
Imports System.Windows.Forms
Imports csCore

Public Class TagManagerOptionForm


    Private c_TagManagerSettingPath As String

    Public Property TagManagerSettingPath() As String
        Get
            Return c_TagManagerSettingPath
        End Get
        Set(ByVal value As String)
            c_TagManagerSettingPath = value
        End Set
    End Property

    ''' <summary>
    ''' 設定の読み込み
    ''' </summary>
    Private Sub InitForm()
        ' Only the value "true" checks the box; anything else, including an empty result, leaves
        ' it unchecked.
        Dim Value As String = ReadConfig(TagManagerSettingPath, "UseKanaFilter")
        If Value = "true" Then
            Me.chkUseKanaFilter.Checked = True
        Else
            Me.chkUseKanaFilter.Checked = False
        End If

        Value = ReadConfig(TagManagerSettingPath, "UseMemoFilter")
        If Value = "true" Then
            Me.chkUseMemoFilter.Checked = True
        Else
            Me.chkUseMemoFilter.Checked = False
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.chkUseKanaFilter.Checked = True Then
            ' Writes "true" or "false" so that InitForm's comparison with "true" reads the value
            ' back correctly.
            WriteConfig(TagManagerSettingPath, "UseKanaFilter", "true")
        Else
            WriteConfig(TagManagerSettingPath, "UseKanaFilter", "false")
        End If

        If Me.chkUseMemoFilter.Checked = True Then
            WriteConfig(TagManagerSettingPath, "UseMemoFilter", "true")
        Else
            WriteConfig(TagManagerSettingPath, "UseMemoFilter", "false")
        End If

        ' Setting DialogResult lets a ShowDialog caller tell that the settings were saved.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' Nothing is written here, so the file keeps its earlier values.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
