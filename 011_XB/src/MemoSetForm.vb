' Dialog for editing a memo: the caller sets Memo before showing it, loading copies it into
' txtMSG, and only the execute button writes the edited text back and returns OK.
Imports System.Windows.Forms
Imports csCore.Forms

Public Class MemoSetForm
    Inherits csDialogBaseForm


    Private c_Memo As String
    Public Property Memo() As String
        Get
            Return (c_Memo)
        End Get
        Set(ByVal Value As String)
            c_Memo = Value
        End Set
    End Property


    'Windowsコードで定型。フォーム初期値設定
    Private Sub InitForm()

        txtMSG.Text = Me.Memo
        Me.ActiveControl = txtMSG

        txtMSG.Select()
        ' Caret goes to the start with no selection, so typing does not overwrite the loaded text.
        txtMSG.SelectionStart = 0
        txtMSG.SelectionLength = 0


    End Sub

    'Windowsコードで定型。フォームロード
    Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        '初期設定
        Call Me.InitForm()

    End Sub

    '実行ボタン
    Private Sub cmdEXEC_Click(sender As Object, _
                                 e As System.EventArgs) Handles cmdEXEC.Click

        Me.Memo = txtMSG.Text


        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    'Windowsコードで定型。キャンセルボタン
    Private Sub cmdCANCEL_Click(sender As Object, _
                               e As System.EventArgs) Handles cmdCANCEL.Click


        ' Memo keeps the value it had when the dialog opened.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

End Class
