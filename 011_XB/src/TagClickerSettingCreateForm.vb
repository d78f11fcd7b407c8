' Dialog that collects a tag clicker name and a display name for creating, copying or renaming an
' entry, with the mode chosen by SyoriFlg. The caller sets SyoriFlg, TagClickerList,
' TagClickerName, DisplayName and Index before showing it, and Load runs InitForm to title the
' form and fill the boxes. cmdOK_Click rejects empty or blank fields and names already used by
' another entry. It then writes the text back to TagClickerName and DisplayName and returns OK for
' the caller to read.
Imports csCore
Imports csCore.CoreModules

Public Class TagClickerSettingCreateForm
    Inherits csCore.Forms.csDialogBaseForm

    '< 処理フラグ >
    '"1"：新規作成
    '"2"：コピー
    '"3"：リネーム
    Public Property SyoriFlg() As String
    Public Property TagClickerList() As List(Of TagClickerInfo)
    Public Property TagClickerName() As String
    Public Property DisplayName() As String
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
                Me.Text = "タグクリッカーファイルの新規作成"
                Me.txtMINIALBUM_NAME.Text = ""
                Me.txtDISPLAY_NAME.Text = ""
                Index = -1
            Case "2"
                Me.Text = "タグクリッカーファイルのコピー(" & TagClickerName & "から)"
                Me.txtMINIALBUM_NAME.Text = ""
                Me.txtDISPLAY_NAME.Text = ""
                Index = -1
            Case "3"
                Me.Text = "タグクリッカーファイルの名前変更"
                ' Setting the name fires TextChanged, which copies it into the display name, so
                ' the display name has to be set after it.
                Me.txtMINIALBUM_NAME.Text = TagClickerName
                Me.txtDISPLAY_NAME.Text = DisplayName
                ' Rename mode needs Index to be a valid position in TagClickerList. A "system"
                ' entry keeps its name, and focus goes to the display name instead.
                If TagClickerList.Item(Index).Type = "system" Then
                    Me.txtMINIALBUM_NAME.Enabled = False
                End If
            Case Else
        End Select

        If Me.txtMINIALBUM_NAME.Enabled Then
            Me.txtMINIALBUM_NAME.Select()
        Else
            Me.txtDISPLAY_NAME.Select()
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Len(Me.txtMINIALBUM_NAME.Text) = 0 Then
            MsgBox("タグクリッカー名を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        End If
        ' vbNarrow turns full-width spaces into narrow ones so that Trim removes them, which
        ' rejects a name made only of spaces of either width.
        If Len(Trim(StrConv(Me.txtMINIALBUM_NAME.Text, vbNarrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        End If

        If Len(Me.txtDISPLAY_NAME.Text) = 0 Then
            MsgBox("表示名を指定してください")
            Me.txtDISPLAY_NAME.Select()
            Exit Sub
        End If
        If Len(Trim(StrConv(Me.txtDISPLAY_NAME.Text, vbNarrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            Me.txtDISPLAY_NAME.Select()
            Exit Sub
        End If
        If Me.TagClickerList.Count <> 0 Then
            Dim j As Integer
            For j = 0 To Me.TagClickerList.Count - 1
                ' With Index -1 (new or copy), every entry is checked. In rename mode the entry
                ' itself is skipped, so it may keep its own name.
                If Me.Index <> j Then
                    ' CompareMethod.Text ignores case, so "Tag" clashes with an existing "tag".
                    If StrComp(Me.TagClickerList.Item(j).Name, Me.txtMINIALBUM_NAME.Text, CompareMethod.Text) = 0 Then
                        MsgBox("指定されたタグクリッカー名は既に存在する為、使用出来ません" & vbCrLf & _
                                  "別の名前を指定してください")
                        Me.txtMINIALBUM_NAME.Select()
                        Exit Sub
                    End If
                End If
            Next
        End If

        Me.TagClickerName = Me.txtMINIALBUM_NAME.Text
        Me.DisplayName = Me.txtDISPLAY_NAME.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtMINIALBUM_NAME_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMINIALBUM_NAME.TextChanged
        ' Each edit of the name overwrites any display name typed earlier.
        Me.txtDISPLAY_NAME.Text = Me.txtMINIALBUM_NAME.Text
    End Sub

End Class
