' Collects a tag keymap name and display name in a dialog that works in one of three modes set
' through SyoriFlg before the form is shown: "1" creates a new entry, "2" copies the entry named
' in TagKeymapName, and "3" renames the entry at Index in TagKeymapList. On load, InitForm sets
' the title, the initial field values and the focus for the mode. The OK button checks that both
' fields are filled, then checks the name against every other list entry. On success it writes the
' entered values back into TagKeymapName and DisplayName, so the caller can read them after
' DialogResult.OK.
Imports csCore
Imports csCore.Forms

Public Class TagKeymapSettingCreateForm
    Inherits csDialogBaseForm

    Private c_SyoriFlg As String
    Private c_TagKeymapList As List(Of TagKeymapInfo)
    Private c_TagKeymapName As String
    Private c_DisplayName As String
    ''' <summary>
    ''' Position in TagKeymapList that the duplicate check skips; in mode "3" it must point at the
    ''' entry being renamed before the form loads.
    ''' </summary>
    Public c_Index As Integer

    ''' <summary>
    ''' 動作モード
    ''' </summary>
    Public Property SyoriFlg() As String
        Get
            Return Me.c_SyoriFlg
        End Get
        Set(ByVal Value As String)
            Me.c_SyoriFlg = Value
        End Set
    End Property


    ''' <summary>
    ''' TAG_KEYMAPリスト
    ''' </summary>
    Public Property TagKeymapList() As List(Of TagKeymapInfo)
        Get
            Return Me.c_TagKeymapList
        End Get
        Set(ByVal Value As List(Of TagKeymapInfo))
            Me.c_TagKeymapList = Value
        End Set
    End Property

    ''' <summary>
    ''' TAG_KEYMAP名
    ''' </summary>
    Public Property TagKeymapName() As String
        Get
            Return Me.c_TagKeymapName
        End Get
        Set(ByVal Value As String)
            Me.c_TagKeymapName = Value
        End Set
    End Property


    ''' <summary>
    ''' 表示名
    ''' </summary>
    Public Property DisplayName() As String
        Get
            Return Me.c_DisplayName
        End Get
        Set(ByVal Value As String)
            Me.c_DisplayName = Value
        End Set
    End Property

    ''' <summary>
    ''' リストインデックス
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return Me.c_Index
        End Get
        Set(ByVal Value As Integer)
            Me.c_Index = Value
        End Set
    End Property
    ''' <summary>
    ''' フォームを初期化します。
    ''' </summary>
    Private Sub InitForm()

        ' An unset or empty flag has length 0, so the dialog falls back to new-creation mode.
        If Len(SyoriFlg) = 0 Then
            SyoriFlg = "1"
        End If
        Select Case SyoriFlg
            Case "1"
                Me.Text = "タグキーマップファイルの新規作成"

                Me.txtMINIALBUM_NAME.Text = ""
                Me.txtDISPLAY_NAME.Text = ""
                ' -1 matches no list position, so the duplicate check compares the name against
                ' every entry.
                Me.Index = -1

            Case "2"
                Me.Text = "タグキーマップファイルのコピー(" & TagKeymapName & "から)"
                Me.txtMINIALBUM_NAME.Text = ""
                Me.txtDISPLAY_NAME.Text = ""
                Me.Index = -1

            Case "3"
                Me.Text = "タグキーマップファイルの名前変更"

                ' Assigning the name raises TextChanged, which copies it into the display box, so
                ' DisplayName has to be assigned after this line or it would be overwritten.
                Me.txtMINIALBUM_NAME.Text = TagKeymapName
                Me.txtDISPLAY_NAME.Text = DisplayName
                ' For entries of type "system", only the display name can be changed, and focus
                ' moves to the display box below.
                If Me.TagKeymapList(Me.Index).Type = "system" Then
                    Me.txtMINIALBUM_NAME.Enabled = False
                End If
        End Select

        If Me.txtMINIALBUM_NAME.Enabled Then
            Me.txtMINIALBUM_NAME.Select()
        Else
            Me.txtDISPLAY_NAME.Select()
        End If

    End Sub


    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Len(Me.txtMINIALBUM_NAME.Text) = 0 Then
            MsgBox("タグキーマップ名を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        End If
        ' Narrow conversion turns full-width spaces into half-width ones that Trim removes; for
        ' example, two full-width spaces become "" and are rejected.
        If Len(Trim(StrConv(Me.txtMINIALBUM_NAME.Text, VbStrConv.Narrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            Me.txtMINIALBUM_NAME.Select()
            Exit Sub
        End If
        If Len(Me.txtDISPLAY_NAME.Text) = 0 Then
            MsgBox("表示名を指定してください")
            Me.txtDISPLAY_NAME.Select()
            Exit Sub
        End If
        If Len(Trim(StrConv(Me.txtDISPLAY_NAME.Text, VbStrConv.Narrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            Me.txtDISPLAY_NAME.Select()
            Exit Sub
        End If

        ' An empty list skips the uniqueness check entirely.
        If Me.TagKeymapList.Count <> 0 Then
            Dim lngCNT As Integer
            For lngCNT = 0 To Me.TagKeymapList.Count - 1
                If Me.Index <> lngCNT Then
                    ' The comparison ignores case, so "Abc" collides with an existing "abc";
                    ' skipping Index lets a renamed entry keep its own name.
                    If StrComp(Me.TagKeymapList.Item(lngCNT).Name, Me.txtMINIALBUM_NAME.Text, CompareMethod.Text) = 0 Then
                        MsgBox("指定されたタグキーマップ名は既に存在する為、使用出来ません" & vbNewLine & "別の名前を指定してください")
                        Me.txtMINIALBUM_NAME.Select()
                        Exit Sub
                    End If
                End If

            Next
        End If


        ' The untrimmed text is returned exactly as typed.
        Me.TagKeymapName = Me.txtMINIALBUM_NAME.Text
        Me.DisplayName = Me.txtDISPLAY_NAME.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub txtMINIALBUM_NAME_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMINIALBUM_NAME.TextChanged
        ' Each edit of the name replaces the display name, discarding any display text typed
        ' earlier.
        Me.txtDISPLAY_NAME.Text = Me.txtMINIALBUM_NAME.Text
    End Sub
End Class
