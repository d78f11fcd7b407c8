''' <summary>
''' Dialog for editing one priority filter condition, with the comparison codes "=", "&lt;&gt;",
''' "&lt;", "&lt;=", "&gt;=", "&gt;" matching cobMARK entries 1 to 6. The caller supplies Value,
''' Mark and CurrentBmp before the form loads. Form_Load makes the priority box editable and runs
''' InitForm, which fills the priority list from the distinct priorities in CurrentBmp and then
''' restores the stored Value and Mark. The checkbox controls whether that list is filled. OK writes
''' back the typed or picked priority text and the mapped code, Abort asks for deletion and Cancel
''' changes nothing.
''' </summary>
Public Class FilterPriorityForm
#Region "ClassMember"

    ''' <summary>
    ''' 現在開かれている画像
    ''' </summary>
    Public Property CurrentBmp As List(Of csCore.BitmapInfo)

    ''' <summary>
    ''' ファイル情報の優先度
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
        '演算子を追加
        cobMARK.Items.Clear()
        cobMARK.Items.AddRange(New String() {"", "等しい", "等しくない", "より小さい", "以下", "以上", "より大きい"})
        cobMARK.SelectedIndex = 1
        ' With the box checked, AddImagePrioritys reads CurrentBmp, so CurrentBmp must be set
        ' before the form loads.
        chkDISPIMAGEPRIORITY.Checked = True
        ' This must run before Value is applied below, because filling the list selects its first
        ' item and would otherwise replace the stored priority text.
        Call AddImagePrioritys() '優先度を追加
        ' Here an existing condition is detected from Value, not from Mark.
        If Len(Value) <> 0 Then
            cobPRIORITY.Text = Value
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
                Case "<"
                    cobMARK.SelectedIndex = 3
                Case "<="
                    cobMARK.SelectedIndex = 4
                Case ">="
                    cobMARK.SelectedIndex = 5
                Case ">"
                    cobMARK.SelectedIndex = 6
                ' An unrecognised code leaves the blank entry selected, so OK is refused until a
                ' comparison is chosen.
                Case Else
                    cobMARK.SelectedIndex = 0
            End Select
        End If

        cobPRIORITY.Select()
    End Sub
    ''' <summary>
    ''' 画面表示中の画像の優先度リストを追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddImagePrioritys()
        ' The list stays empty when the box is unchecked, so the combo box offers no suggestions
        ' but still accepts typed input.
        Dim _List As New List(Of String)
        cobPRIORITY.Items.Clear()
        cobPRIORITY.SelectedIndex = -1
        If chkDISPIMAGEPRIORITY.Checked Then '使用する場合のみ取得
            Dim _prioritys As New List(Of Integer)
            If CurrentBmp.Count <> 0 Then
                '画面表示中の画像の優先度有データの取得
                For Each _bmp In CurrentBmp
                    ' Contains keeps each priority only once; for example, images with priorities
                    ' 3, 1, 3 give the list "1", "3" after sorting.
                    If _prioritys.Contains(_bmp.FileInfo.Priority) = False Then _prioritys.Add(_bmp.FileInfo.Priority)
                Next
            End If
            If _prioritys.Count <> 0 Then
                For Each _priority In _prioritys
                    _List.Add(CStr(_priority))
                Next
            End If
        End If
        ' Sorts by numeric value, so priorities 2, 10 and 1 list as "1", "2", "10".
        _List.Sort(Function(a, b) CInt(a).CompareTo(CInt(b))) '整列
        cobPRIORITY.Items.AddRange(_List.ToArray)
        ' Picks the smallest priority as the first choice, and with an empty list nothing is
        ' selected.
        If cobPRIORITY.Items.Count > 0 Then cobPRIORITY.SelectedIndex = 0
        cmdOK.Enabled = True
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
        ' DropDown lets the user type a priority that is not in the list, and that text is later
        ' stored in Value exactly as typed, with no numeric check.
        cobPRIORITY.DropDownStyle = ComboBoxStyle.DropDown '入力可能なドロップダウンに変更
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
        If Len(cobPRIORITY.Text) = 0 Then
            MsgBox("画像優先度を選択して下さい")
            cobPRIORITY.Select()
            Exit Sub
        End If
        '未選択
        If Len(cobMARK.Text) = 0 Then
            MsgBox("条件を選択して下さい")
            cobMARK.Select()
            Exit Sub
        End If

        '登録
        Value = cobPRIORITY.Text
        ' The blank entry 0 is stopped by the check above, so only entries 1 to 6 produce a code;
        ' for example, index 4 gives "<=".
        Select Case cobMARK.SelectedIndex
            Case 1
                Mark = "="
            Case 2
                Mark = "<>"
            Case 3
                Mark = "<"
            Case 4
                Mark = "<="
            Case 5
                Mark = ">="
            Case 6
                Mark = ">"
        End Select

        Me.DialogResult = DialogResult.OK
        '閉じる
        Me.Close()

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
    ''' <summary>
    ''' 削除を選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDELETE.Click
        ' Cancel is the default button, so Enter does not delete; Abort lets the caller tell a
        ' deletion apart from Cancel.
        If MsgBox("このフィルタ条件を削除します。" & vbCrLf & "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' 画面表示中の画像の優先度のリストに設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkDISPIMAGEPRIORITY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDISPIMAGEPRIORITY.Click
        ' Refills the list on every click: checked gives the current images' priorities, unchecked
        ' empties it, and a non-empty list selects its first item again.
        Call AddImagePrioritys()
    End Sub
#End Region
End Class
