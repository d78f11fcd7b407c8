''' <summary>
''' Dialog for editing one text filter condition. The caller sets Value and Mark before the form
''' loads. InitForm shows them, and the buttons write them back and close with a DialogResult. Mark
''' holds a short code ("=", "&lt;&gt;", "L", "M", "R") that matches entries 1 to 5 of cobMARK one
''' to one. InitForm converts the code to an entry on the way in, and cmdOK_Click converts the entry
''' back to a code on the way out. OK returns the edited pair, Abort asks for the condition to be
''' deleted, and Cancel leaves both properties as they were.
''' </summary>
Public Class FilterMemoForm
#Region "ClassMember"

    ''' <summary>
    ''' 現在開かれている画像
    ''' </summary>
    Public Property CurrentBmp As List(Of csCore.BitmapInfo)

    ''' <summary>
    ''' ファイル情報の名称
    ''' </summary>
    Public Property Value As String
    ''' <summary>
    ''' 演算子
    ''' </summary>
    Public Property Mark As String


#End Region

    Public Sub New()
        InitializeComponent()
    End Sub
#Region "Initilaizer"
    ''' <summary>
    ''' フォームの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        'アイテムを追加
        cobMARK.Items.Clear()
        ' The order of these entries must match the Mark codes used in InitForm and cmdOK_Click,
        ' and index 0 is a blank entry.
        cobMARK.Items.AddRange(New String() {"", "等しい", "等しくない", "が頭に付く", "を含む", "が後ろに付く"})
        ' Defaults to "等しい" (=), which stays selected when Mark is empty because the Select Case
        ' below is then skipped.
        cobMARK.SelectedIndex = 1


        ' A non-empty Mark means an existing condition is being edited, so its text is shown and
        ' deletion is offered; for a new condition the delete button is hidden.
        If Len(Mark) <> 0 Then
            txtFILE_NAME.Text = Value
            cmdDELETE.Visible = True
        Else
            cmdDELETE.Visible = False
        End If
        If Len(Mark) <> 0 Then
            Select Case Mark
                Case "="
                    cobMARK.SelectedIndex = 1
                Case "<>"
                    cobMARK.SelectedIndex = 2
                Case "L"
                    cobMARK.SelectedIndex = 3
                Case "M"
                    cobMARK.SelectedIndex = 4
                Case "R"
                    cobMARK.SelectedIndex = 5
                ' An unknown code selects the blank entry, so OK is refused until a condition is
                ' picked.
                Case Else
                    cobMARK.SelectedIndex = 0
            End Select
        End If

        txtFILE_NAME.Select()
    End Sub
#End Region
#Region "Event"
    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub
    ''' <summary>
    ''' OKボタンを押した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        '未選択
        If Len(cobMARK.Text) = 0 Then
            MsgBox("条件を選択して下さい")
            cobMARK.Select()
            Exit Sub
        End If
        '登録
        Value = txtFILE_NAME.Text
        ' The blank entry 0 is stopped by the check above, so only entries 1 to 5 map to a code;
        ' for example, index 3 gives "L".
        Select Case cobMARK.SelectedIndex
            Case 1
                Mark = "="
            Case 2
                Mark = "<>"
            Case 3
                Mark = "L"
            Case 4
                Mark = "M"
            Case 5
                Mark = "R"
        End Select

        Me.DialogResult = DialogResult.OK
        '閉じる
        Me.Close()

    End Sub
    ''' <summary>
    ''' 削除を選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDELETE.Click
        ' DefaultButton2 makes Cancel the default button, so pressing Enter does not delete; Abort
        ' lets the code that showed the form tell a deletion apart from Cancel.
        If MsgBox("このフィルタ条件を削除します。" & vbCrLf & "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' キャンセルボタンを押した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click

        '閉じる
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub
#End Region

End Class
