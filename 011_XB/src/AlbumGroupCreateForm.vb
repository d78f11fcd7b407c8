''' <summary>
''' Dialog that asks for an album group name, either to create a group or to rename one. Before
''' showing it, the caller sets SyoriFlg and AlbumGroupList, and for a rename also AlbumGroupName
''' and the group's Index. On load the flag chooses the title and starting text. OK rejects an empty
''' name, a blank-only name and a case-insensitive duplicate, then returns the name through
''' AlbumGroupName with DialogResult.OK.
''' </summary>
Public Class AlbumGroupCreateForm

    Public Property SyoriFlg As String
    Public Property AlbumGroupList As List(Of csCore.AlbumGroupInfo)
    Public Property AlbumGroupName As String
    Public c_Index As Integer
    Public Property Index As Integer
        Set(ByVal Value As Integer)
            Me.c_Index = Value
        End Set
        Get
            Return Me.c_Index
        End Get
    End Property

    Private Sub InitForm()
        ' An unset or empty flag means create; a value other than "1" or "2" leaves the designer's
        ' title and text.
        If Len(Me.SyoriFlg) = 0 Then
            Me.SyoriFlg = "1"
        End If
        Select Case Me.SyoriFlg
            Case "1"
                Me.Text = "アルバムグループの新規作成"
                Me.txtMINIALBUM_NAME.Text = ""
                ' -1 matches no position, so every group is checked for duplicates; for renaming,
                ' the caller's Index skips the group's own entry.
                Me.Index = -1
            Case "2"
                Me.Text = "アルバムグループの名前変更"
                Me.txtMINIALBUM_NAME.Text = Me.AlbumGroupName
        End Select
        Me.txtMINIALBUM_NAME.Select()
    End Sub

#Region "フォームロード"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.InitForm()
    End Sub
#End Region

#Region "ボタンクリック"
    Private Sub cmdOK_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles cmdOK.Click

        If Len(Me.txtMINIALBUM_NAME.Text) = 0 Then
            MsgBox("アルバムグループ名を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        ElseIf Len(Trim(StrConv(Me.txtMINIALBUM_NAME.Text, VbStrConv.Narrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        ElseIf Not (Me.AlbumGroupList.Count = 0) Then

            ' 重複チェック
            Dim i As Integer

            For i = 0 To Me.AlbumGroupList.Count - 1
                If (Me.Index <> i) Then
                    ' Text comparison ignores case, so "Rock" clashes with an existing "rock".
                    If StrComp(Me.AlbumGroupList.Item(i).Name, Me.txtMINIALBUM_NAME.Text, CompareMethod.Text) = 0 Then
                        MsgBox("指定されたアルバムグループ名は既に存在する為、使用出来ません" & vbCrLf & _
                                "別の名前を指定してください")
                        Me.txtMINIALBUM_NAME.Select()
                        Exit Sub
                    End If
                End If
            Next

        End If


        ' The text is stored as typed, untrimmed, because the trimmed copy only served the blank
        ' check.
        Me.AlbumGroupName = Me.txtMINIALBUM_NAME.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
End Class
