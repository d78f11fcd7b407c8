''' <summary>
''' Dialog for editing one extension filter condition. The caller sets ExtList, plus Value and Mark
''' when editing an existing condition, shows the form and reads DialogResult. OK stores the chosen
''' extension in Value and "=" or "&lt;&gt;" in Mark. Abort, reached through the confirmed delete
''' button, signals that the condition should be removed. The delete button appears only when Value
''' arrives non-empty.
''' </summary>
Public Class FilterExtensionForm
    Private c_ExtList As List(Of csCore.ExtInfo)
    Private c_Value As String
    Private c_Mark As String

    Public Property ExtList() As List(Of csCore.ExtInfo)
        Get
            Return c_ExtList
        End Get
        Set(ByVal value As List(Of csCore.ExtInfo))
            c_ExtList = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return c_Value
        End Get
        Set(ByVal value As String)
            c_Value = value
        End Set
    End Property

    Public Property Mark() As String
        Get
            Return c_Mark
        End Get
        Set(ByVal value As String)
            c_Mark = value
        End Set
    End Property

    Private Sub InitForm()
        '//フィルター項目を追加
        Me.cobMARK.Items.Clear()
        ' Index 0 is blank, index 1 is "=" and index 2 is "<>", and InitForm and cmdOK_Click both
        ' rely on this order.
        Me.cobMARK.Items.AddRange(New String() {"", "等しい", "等しくない"})
        Me.cobMARK.SelectedIndex = 1

        AddExtensions()


        ' A non-empty Value means an existing condition is being edited, so deleting it is
        ' offered.
        If Len(Value) <> 0 Then
            cobEXT.Text = Value
            Me.cmdDELETE.Visible = True
        Else
            '// 削除ボタン非表示
            Me.cmdDELETE.Visible = False
        End If

        ' "=" maps to index 1, "<>" to 2, and any other non-empty Mark to the blank item, which
        ' cmdOK_Click rejects. An empty Mark keeps the default index 1.
        If Len(Mark) <> 0 Then
            Select Case Mark
                Case "="
                    Me.cobMARK.SelectedIndex = 1
                Case "<>"
                    Me.cobMARK.SelectedIndex = 2
                Case Else
                    Me.cobMARK.SelectedIndex = 0
            End Select
        End If
        Me.cobEXT.Select()
    End Sub

    Private Sub AddExtensions()
        Dim en As New List(Of String)
        Me.cobEXT.Items.Clear()

        Me.cobEXT.SelectedIndex = -1
        ' Only extensions with a Count above zero are offered, sorted by name, and OK stays
        ' disabled when none remain.
        If Me.ExtList.Count <> 0 Then
            For n As Integer = 0 To Me.ExtList.Count - 1
                Dim ei As csCore.ExtInfo = Me.ExtList(n)
                If ei.Count > 0 Then
                    en.Add(ei.ExtName)
                End If
            Next
        End If

        en.Sort()
        Me.cobEXT.Items.AddRange(en.ToArray)
        If cobEXT.Items.Count > 0 Then
            '//何もないわけ無いと思うが
            cobEXT.SelectedIndex = 0
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        '// コンボボックスを自動補完にしない
        Me.cobEXT.DropDownStyle = ComboBoxStyle.DropDownList
        Me.InitForm()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If Len(Me.cobEXT.Text) = 0 Then
            MsgBox("拡張子を選択して下さい")
            Me.cobEXT.Select()
            Exit Sub
        End If
        If Len(Me.cobMARK.Text) = 0 Then
            MsgBox("条件を選択して下さい")
            Me.cobMARK.Select()
            Exit Sub
        End If

        Value = Me.cobEXT.Text
        ' Text passed the check above, so the index is 1 or 2, because index 0 is the blank item.
        Select Case Me.cobMARK.SelectedIndex
            Case 1
                Mark = "="
            Case 2
                Mark = "<>"
        End Select

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(sender As Object, e As EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdDELETE_Click(sender As Object, e As EventArgs) Handles cmdDELETE.Click
        If MsgBox("このフィルタ条件を削除します。" & vbCrLf & "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
            ' Abort, rather than OK or Cancel, tells the caller to remove this condition.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub

End Class
