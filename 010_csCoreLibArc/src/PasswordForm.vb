''' <summary>
''' ZIP/RARの書庫にパスワードが設定されていた場合に表示する
''' パスワード入力用フォームクラス
''' </summary>
''' <remarks></remarks>
Public Class PasswordForm

    ''' <summary>取得したパスワード</summary>
    ''' <remarks></remarks>
    Private c_Password As String

    ''' <summary>
    ''' 入力されたパスワード
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Password() As String
        Get
            ' Stays Nothing unless OK was pressed on this form instance; Cancel and Escape never
            ' set it.
            Return c_Password
        End Get
    End Property

    ''' <summary>
    ''' ESCキーが押されたときは、キャンセル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_KeyDown(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.KeyEventArgs) _
                             Handles MyBase.KeyDown
        ' KeyPreview is on, so Escape and Enter reach the form even while the password box has
        ' focus.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter Then
            ' Enter submits only when something has been typed; with an empty box the dialog stays
            ' open.
            If Len(txtPASSWORD.Text) Then
                cmdOK_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' [OK]ボタンを押したときは、取得したものを保持し
    ''' "OK"として返し、フォームを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdOK_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles cmdOK.Click
        c_Password = Me.txtPASSWORD.Text
        ' On a modal form, setting DialogResult closes it, so no Close call is needed here.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' [キャンセル]ボタンを押したときは、キャンセルとして返し、格納するデータは空にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCANCEL_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles cmdCANCEL.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
