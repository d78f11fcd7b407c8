''' <summary>
''' Dialog that collects a single yes/no import choice: loading ticks the checkbox, the execute
''' button copies the checkbox into ALinkOnly and closes with an OK result, and the cancel button
''' closes without touching ALinkOnly, so callers should read the property only after an OK result.
''' </summary>
Public Class NetImportOption

    ''' <summary>
    ''' Stays False until an OK click stores the checkbox state.
    ''' </summary>
    Private c_ALinkOnly As Boolean

    Public Property ALinkOnly As Boolean
        Get
            ALinkOnly = c_ALinkOnly
        End Get
        Set(ByVal value As Boolean)
            c_ALinkOnly = value
        End Set
    End Property

    Private Sub InitForm()
        ' Ticked on every load, ignoring any earlier ALinkOnly value.
        chkALinkOnly.Checked = True
    End Sub
    '==============================================================================================
    ' フォームの読み込み
    '==============================================================================================
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub
    '==============================================================================================
    ' 実行ボタン
    '==============================================================================================
    Private Sub cmdEXEC_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles cmdEXEC.Click
        ' Stored before closing so the caller can read it after the dialog returns.
        Me.ALinkOnly = chkALinkOnly.Checked
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    '==============================================================================================
    ' 終了ボタン
    '==============================================================================================
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' ALinkOnly keeps whatever value it had before.
        Me.Close()
    End Sub
End Class
