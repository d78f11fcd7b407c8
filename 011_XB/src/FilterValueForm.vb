' Dialog for entering one free-text filter value: the caller sets Value, shows the dialog and
' reads Value back after OK. Form_Load puts Value into the text box and focuses it. OK, or Enter
' in the box, rejects empty text and otherwise copies the text back. Cancel closes without
' touching Value, so the caller keeps its earlier setting.
Imports csCore
Imports csCore.Forms

Public Class FilterValueForm
    Inherits Forms.csDialogBaseForm

    ''' <summary>現在の一覧</summary>
    Public Property CurrentBmp As List(Of BitmapInfo)
        Get
            Return c_CurrentBmp
        End Get
        Set(ByVal value As List(Of BitmapInfo))
            c_CurrentBmp = value
        End Set
    End Property

    Public Property Value As String
        Get
            Return c_Value
        End Get
        Set(ByVal newValue As String)
            c_Value = newValue
        End Set
    End Property
    Public Property Mark As String
        Get
            Return c_Mark
        End Get
        Set(ByVal value As String)
            c_Mark = value
        End Set
    End Property

    Private c_CurrentBmp As List(Of BitmapInfo)
    Private c_Value As String
    Private c_Mark As String

#Region " 初期化 "

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>フォーム初期化</summary>
    Private Sub InitForm()
        txtFILE_NAME.Text = Me.Value
        txtFILE_NAME.Select()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Empty input keeps the dialog open and puts focus back in the box.
        If Len(txtFILE_NAME.Text) = 0 Then
            MsgBox("値を指定して下さい")
            txtFILE_NAME.Select()
            Exit Sub
        End If
        Me.Value = txtFILE_NAME.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtFILE_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFILE_NAME.KeyDown
        ' PerformClick sends Enter through the same empty check as the OK button.
        If e.KeyCode = Keys.Enter Then
            cmdOK.PerformClick()
        End If
    End Sub
End Class
