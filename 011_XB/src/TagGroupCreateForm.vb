' Dialog that collects a tag group name for creating or renaming a group, with the mode chosen by
' SyoriFlg. The caller sets SyoriFlg, TagGroupList, TagGroupName and Index, and Load runs InitForm
' to title the form and prefill the name. cmdOK_Click rejects an empty, blank or duplicate name,
' stores the text in TagGroupName and returns OK.
Imports csCore
Imports csCore.CoreModules

Public Class TagGroupCreateForm
    Inherits csCore.Forms.csDialogBaseForm

    '< 処理フラグ >
    '"1"：新規作成
    '"2"：リネーム
    Public Property SyoriFlg() As String
    Public Property TagGroupList() As List(Of TagGroupInfo)
    Public Property TagGroupName() As String

    Public Property Index() As Integer
        Get
            Return c_Index
        End Get
        Set(ByVal Value As Integer)
            c_Index = Value
        End Set
    End Property
    Public c_Index As Integer

    Private Sub InitForm()

        ' An empty or unset SyoriFlg falls back to new-create mode.
        If Len(SyoriFlg) = 0 Then SyoriFlg = "1"

        Select Case SyoriFlg
            Case "1"
                Me.Text = "タググループの新規作成"
                Me.txtMINIALBUM_NAME.Text = ""
                ' -1 matches no list position, so the duplicate check in cmdOK_Click covers every
                ' group.
                Index = -1
            Case "2"
                Me.Text = "タググループの名前変更"
                ' In rename mode the caller must set Index to the renamed group, so that group is
                ' skipped in the duplicate check.
                Me.txtMINIALBUM_NAME.Text = TagGroupName
            Case Else
        End Select

        Me.txtMINIALBUM_NAME.Select()

    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Len(Me.txtMINIALBUM_NAME.Text) = 0 Then
            MsgBox("タググループ名を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        End If
        ' A name made only of narrow or full-width spaces trims to empty after the vbNarrow
        ' conversion.
        If Len(Trim(StrConv(Me.txtMINIALBUM_NAME.Text, vbNarrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        End If
        If Me.TagGroupList.Count <> 0 Then
            Dim j As Integer
            For j = 0 To Me.TagGroupList.Count - 1
                If Me.Index <> j Then
                    ' The match ignores case and is made against every group except the one at
                    ' Index.
                    If StrComp(Me.TagGroupList.Item(j).Name, Me.txtMINIALBUM_NAME.Text, CompareMethod.Text) = 0 Then
                        MsgBox("指定されたタググループ名は既に存在する為、使用出来ません" & vbCrLf & _
                                  "別の名前を指定してください")
                        Me.txtMINIALBUM_NAME.Select()
                        Exit Sub
                    End If
                End If
            Next
        End If

        Me.TagGroupName = Me.txtMINIALBUM_NAME.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
