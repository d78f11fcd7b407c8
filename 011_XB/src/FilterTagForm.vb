' Dialog for picking a tag and an equal or not-equal condition for a filter. The caller sets
' TagList, CurrentBmp for the third list mode, and optionally Value, Mark, isInput and
' ListVisibleOnly, then shows the dialog and reads the result. Form_Load sets the combo style and
' calls InitForm. InitForm fills the conditions, builds the tag list through AddTags and restores
' the previous value and condition. On OK the chosen text is matched against TagList to fill TagID
' and TagName, and Value and Mark are rewritten; Delete closes with Abort instead.
Imports csCore
Imports csCore.Forms

Public Class FilterTagForm
    Inherits Forms.csDialogBaseForm

    ''' <summary>タグ一覧</summary>
    Public Property TagList As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            c_TagList = value
        End Set
    End Property

    ''' <summary>現在の一覧</summary>
    Public Property CurrentBmp As List(Of BitmapInfo)
        Get
            Return c_CurrentBmp
        End Get
        Set(ByVal value As List(Of BitmapInfo))
            c_CurrentBmp = value
        End Set
    End Property

    ''' <summary>
    ''' Filled only by the OK handler; it stays empty when the picked or typed text matches no
    ''' TagName in TagList.
    ''' </summary>
    Public ReadOnly Property TagID As String
        Get
            Return c_TagID
        End Get
    End Property

    Public ReadOnly Property TagName As String
        Get
            Return c_TagName
        End Get
    End Property

    ''' <summary>直接入力の許可</summary>
    Public Property isInput As Boolean
        Get
            Return c_isInput
        End Get
        Set(ByVal value As Boolean)
            c_isInput = value
        End Set
    End Property
    ''' <summary>
    ''' 表示されているものだけを表示
    ''' </summary>
    Public Property ListVisibleOnly As Boolean
        Get
            Return c_ListVisibleOnly
        End Get
        Set(ByVal value As Boolean)
            c_ListVisibleOnly = value
        End Set
    End Property

    ''' <summary>
    ''' On input, the previous tag text, which also makes the delete button visible; on OK, it
    ''' receives the combo text.
    ''' </summary>
    Public Property Value As String
        Get
            Return c_Value
        End Get
        Set(ByVal newValue As String)
            c_Value = newValue
        End Set
    End Property
    ''' <summary>
    ''' Holds "=" or "&lt;&gt;"; any other non-empty input preselects the blank condition, which OK
    ''' then rejects.
    ''' </summary>
    Public Property Mark As String
        Get
            Return c_Mark
        End Get
        Set(ByVal value As String)
            c_Mark = value
        End Set
    End Property

    Private c_TagList As List(Of TagInfo)
    Private c_CurrentBmp As List(Of BitmapInfo)
    Private c_TagID As String
    Private c_TagName As String
    Private c_ListVisibleOnly As Boolean
    Private c_isInput As Boolean
    Private c_Value As String
    Private c_Mark As String

#Region " 初期化 "

    ''' <summary>
    ''' By default only list-visible tags are offered and free text is off; callers override these
    ''' through the properties before showing the form.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        c_ListVisibleOnly = True
        c_isInput = False
    End Sub

#End Region

    ''' <summary>フォーム初期化</summary>
    Private Sub InitForm()
        ' Index 0 is the blank entry, 1 is equal and 2 is not equal; the OK handler maps indexes 1
        ' and 2 to "=" and "<>".
        cobMARK.Items.Clear()
        cobMARK.Items.AddRange(New String() {"", "等しい", "等しくない"})
        ' Equal stays the default unless a stored Mark overrides it below.
        cobMARK.SelectedIndex = 1
        'デフォルト
        rdoDISPTAG_1.Checked = True
        '一覧を表示
        AddTags()
        ' Len of an unset Value is 0, so a new filter hides the delete button and an existing one
        ' shows it.
        If Len(Value) Then
            cobTAG.Text = Value
            cmdDELETE.Visible = True
        Else
            cmdDELETE.Visible = False
        End If

        If Len(Mark) Then
            Select Case Mark
                Case "="
                    cobMARK.SelectedIndex = 1
                Case "<>"
                    cobMARK.SelectedIndex = 2
                Case Else
                    cobMARK.SelectedIndex = 0
            End Select
        End If

        cobTAG.Select()
    End Sub

    ''' <summary>
    ''' Rebuilds the tag combo for whichever of the three radio buttons is checked and sorts the
    ''' names; it runs at init and on each radio click.
    ''' </summary>
    Private Sub AddTags()
        Dim i As Integer

        Dim stTag As New List(Of String)

        cobTAG.Items.Clear()
        cobTAG.SelectedIndex = -1

        Select Case True
            Case rdoDISPTAG_1.Checked
                '通常
                If Me.TagList.Count Then
                    For i = 0 To Me.TagList.Count - 1
                        With Me.TagList.Item(i)
                            ' Keeps list-visible tags, or every tag when ListVisibleOnly is False;
                            ' tags with a Count of 0 are skipped either way.
                            If .ListVisible OrElse Not ListVisibleOnly Then
                                If .Count > 0 Then
                                    stTag.Add(.TagName)
                                End If
                            End If
                        End With
                    Next
                End If

            Case rdoDISPTAG_2.Checked
                '全てを表示
                If Me.TagList.Count Then
                    For i = 0 To Me.TagList.Count - 1
                        With Me.TagList.Item(i)
                            ' Every tag with a nonzero Count except the one named {無し}, whatever
                            ' its visibility.
                            If .TagName <> "{無し}" Then
                                If .Count > 0 Then
                                    stTag.Add(.TagName)
                                End If
                            End If
                        End With
                    Next
                End If

            Case rdoDISPTAG_3.Checked
                '現在表示
                Dim MemberInfo As BitmapInfo
                Dim TagInfo As TagInfo
                Dim TagID As String
                Dim l As New List(Of String)
                ' Collects distinct tag names from the files of the current items without checking
                ' Count; the names come from the files, not TagList, so OK may find no TagID for
                ' them.
                If Me.CurrentBmp.Count Then
                    For Each MemberInfo In Me.CurrentBmp
                        For Each TagInfo In MemberInfo.FileInfo.Tag
                            If Not l.Contains(TagInfo.TagName) Then
                                l.Add(TagInfo.TagName)
                            End If
                        Next
                    Next
                End If
                If l.Count Then
                    For Each TagID In l
                        stTag.Add(TagID)
                    Next
                End If
        End Select
        stTag.Sort()
        cobTAG.Items.AddRange(stTag.ToArray)
        If cobTAG.Items.Count > 0 Then
            If Len(cobTAG.Text) Then
                cobTAG.SelectedIndex = 0
            End If
        End If
        cmdOK.Enabled = True
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The style is set before InitForm writes the stored Value into the combo: it allows free
        ' text when isInput is set and is list-only otherwise.
        If isInput Then
            cobTAG.DropDownStyle = ComboBoxStyle.DropDown
        Else
            cobTAG.DropDownStyle = ComboBoxStyle.DropDownList
        End If
        InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Both checks run before any field changes, so a rejected OK leaves TagID, TagName, Value
        ' and Mark as they were.
        If Len(cobTAG.Text) = 0 Then
            MsgBox("タグを選択して下さい")
            cobTAG.Select()
            Exit Sub
        End If
        If Len(cobMARK.Text) = 0 Then
            MsgBox("条件を選択して下さい")
            cobMARK.Select()
            Exit Sub
        End If

        ' Reset first so that the result of an earlier OK does not remain when nothing matches.
        c_TagID = ""
        c_TagName = ""
        Dim TagInfo As TagInfo
        For Each TagInfo In TagList
            ' The first TagInfo with an equal TagName wins; for example, a name shared by two
            ' entries yields the earlier TagID.
            If StrComp(cobTAG.Text, TagInfo.TagName) = 0 Then
                c_TagID = TagInfo.TagID
                c_TagName = TagInfo.TagName
                Exit For
            End If
        Next

        If isInput Then
            c_TagName = cobTAG.Text
        End If

        Me.Value = cobTAG.Text
        ' Index 0 never reaches this point, because its empty text already failed the check above.
        Select Case cobMARK.SelectedIndex
            Case 1
                Me.Mark = "="
            Case 2
                Me.Mark = "<>"
        End Select
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDELETE.Click
        ' Abort tells the caller to remove this filter; DefaultButton2 puts the default on Cancel.
        If MsgBox("このフィルタ条件を削除します。" & ControlChars.CrLf & "宜しいですか？", _
                  MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub

    Private Sub rdoDISPTAG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDISPTAG_1.Click, rdoDISPTAG_2.Click, rdoDISPTAG_3.Click
        AddTags()
    End Sub
End Class
