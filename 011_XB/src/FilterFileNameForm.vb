' Dialog for editing one file-name filter condition: a file-name text plus a match condition. The
' caller sets Value and Mark before showing the form. On load the condition list is filled, Mark's
' code is mapped to a list entry, and the delete button appears only when a name was passed in. On
' close, DialogResult tells the caller what happened: OK means the entered name and code have been
' written back to Value and Mark, Cancel means nothing changed, and Abort means the user confirmed
' deleting the condition.
Imports csCore

Public Class FilterFileNameForm

    '----------------------------------------------------------------------------------------------------
    'ローカル変数
    '----------------------------------------------------------------------------------------------------
    Private c_CurrentBmp As List(Of BitmapInfo)       'フォーム呼び出し変数（データ保存先）
    Private c_Value As String                           'フォーム呼び出し変数（取得値）
    Private c_Mark As String                           'フォーム呼び出し変数（取得値）

    '----------------------------------------------------------------------------------------------------
    'プロパティ
    '----------------------------------------------------------------------------------------------------
    Public Property CurrentBmp() As List(Of BitmapInfo)
        Get
            Return (Me.c_CurrentBmp)
        End Get
        Set(ByVal Value As List(Of BitmapInfo))
            Me.c_CurrentBmp = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return (c_Value)
        End Get
        Set(ByVal Value As String)
            c_Value = Value
        End Set
    End Property

    Public Property Mark() As String
        Get
            Return (c_Mark)
        End Get
        Set(ByVal Value As String)
            c_Mark = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------------------------
    'コンストラクタ
    '----------------------------------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '----------------------------------------------------------------------------------------------------
    'フォーム初期化処理
    '----------------------------------------------------------------------------------------------------
    Private Sub InitForm()

        'コンボボックスクリア
        Me.cobMARK.Items.Clear()
        'コンボボックス設定
        Me.cobMARK.Items.AddRange(New String() {"", "等しい", "等しくない", "が頭に付く", "を含む", "が後ろに付く"})
        ' Index 1 is the default that stays when Mark is empty, so a new condition starts as
        ' "equals".
        Me.cobMARK.SelectedIndex = 1        '初期は「等しい」

        ' Len returns 0 for Nothing as well as for an empty string, so an unset Value counts as a
        ' new condition and the delete button stays hidden.
        If Len(Me.Value) <> 0 Then
            Me.txtFILE_NAME.Text = Me.Value     'ファイル名
            Me.cmdDELETE.Visible = True         '削除ボタン表示
        Else
            Me.cmdDELETE.Visible = False        '削除ボタン非表示
        End If

        If Len(Me.Mark) <> 0 Then
            ' Maps the stored code to the list order built above: "=" goes to index 1 and "R" to
            ' index 5. An unknown code such as "X" selects the blank entry, and its empty text
            ' makes OK ask for a condition.
            Select Case Me.Mark
                Case "="
                    Me.cobMARK.SelectedIndex = 1        '条件（等しい）
                Case "<>"
                    Me.cobMARK.SelectedIndex = 2        '条件（等しくない）
                Case "L"
                    Me.cobMARK.SelectedIndex = 3        '条件（が頭に付く）
                Case "M"
                    Me.cobMARK.SelectedIndex = 4        '条件（を含む）
                Case "R"
                    Me.cobMARK.SelectedIndex = 5        '条件（が後ろに付く）
                Case Else
                    Me.cobMARK.SelectedIndex = 0        '条件（空白）
            End Select
        End If

        Me.txtFILE_NAME.Select()        '選択

    End Sub

    '----------------------------------------------------------------------------------------------------
    'イベント処理
    '----------------------------------------------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期化
        InitForm()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The name is checked before the condition, so only the first missing field is reported
        ' and given focus.
        If Len(Me.txtFILE_NAME.Text) = 0 Then
            MsgBox("ファイル名を指定して下さい")
            Me.txtFILE_NAME.Select()        '選択
            Return
        ElseIf Len(Me.cobMARK.Text) = 0 Then
            MsgBox("条件を選択して下さい")
            Me.cobMARK.Select()
            Return
        End If

        Me.c_Value = Me.txtFILE_NAME.Text       'ファイル名
        ' This is the reverse of the mapping in InitForm. Any other index, including the blank
        ' entry, leaves Mark as it was passed in.
        Select Case Me.cobMARK.SelectedIndex
            Case 1
                Me.c_Mark = "="
            Case 2
                Me.c_Mark = "<>"
            Case 3
                Me.c_Mark = "L"
            Case 4
                Me.c_Mark = "M"
            Case 5
                Me.c_Mark = "R"
        End Select

        ' Setting DialogResult before closing lets a ShowDialog caller tell a confirmed edit from
        ' Cancel or Abort.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        'フォームを非表示（キャンセル時）
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDELETE.Click
        ' DefaultButton2 makes Cancel the default button, so pressing Enter does not delete the
        ' condition.
        If MsgBox("このフィルタ条件を削除します。" & vbCrLf & "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
            ' Abort is the delete signal to the caller, and Value and Mark are left unchanged.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        Else
            Return
        End If

    End Sub

End Class
