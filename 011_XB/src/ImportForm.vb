''' <summary>
''' Asks for a target path and hands it to the caller. Execute rejects empty text, copies the text
''' into c_Path, sets DialogResult to OK and closes, so Path stays Nothing unless Execute succeeded.
''' Cancel sets DialogResult to Cancel explicitly. Pressing Enter moves focus forward with
''' SelectNextControl, wrapping past the last control.
''' </summary>
Public Class ImportForm
#Region "変数"

    Private c_Path As String

#End Region

#Region "プロパティ"

    Public ReadOnly Property Path As String
        Get
            Return Me.c_Path
        End Get
    End Property

#End Region

#Region "イベント処理"
#Region "フォーム"

    Private Sub InitForm()
        '初期化
        Me.txtPATH.Text = ""
        Me.txtPATH.Select()
    End Sub

    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call Me.InitForm()
    End Sub

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

#End Region

#Region "ボタン"

    Private Sub cmdEXEC_Click(sender As System.Object, e As System.EventArgs) Handles cmdEXEC.Click
        If Len(Me.txtPATH.Text) = 0 Then
            MsgBox("対象パスを入力してください")
            Me.txtPATH.Select()
            Exit Sub
        End If

        'パス設定
        Me.c_Path = Me.txtPATH.Text

        'DialogResult設定　実行ボタン
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        'フォームを非表示
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(sender As System.Object, e As System.EventArgs) Handles cmdCANCEL.Click
        'DialogResult設定　キャンセルボタン
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        'フォームを非表示
        Me.Close()
    End Sub

#End Region
#End Region
End Class
