' A dialog that lets the user choose or type a new name for an existing tag. The caller sets
' TagList, OldTagName and optionally ListVisibleOnly and Value before showing it, because Load
' reads them to fill the label and the combo box. OK checks the typed name, stores it in TagName
' and closes with DialogResult.OK. Cancel closes with DialogResult.Cancel and leaves TagName
' unset, so the caller should read TagName only after an OK result.
Imports csCore

Public Class TagReplaceForm
    Private c_TagList As List(Of TagInfo)
    Private c_OldTagName As String
    Private c_TagName As String
    ''' <summary>
    ''' Defaults to True, so only entries whose ListVisible is True are offered unless the caller
    ''' sets this to False.
    ''' </summary>
    Private c_ListVisibleOnly As Boolean = True
    Private c_Value As String
    ''' <summary>
    ''' タグ一覧
    ''' </summary>
    Public Property TagList As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            c_TagList = value
        End Set
    End Property
    ''' <summary>
    ''' 旧タグ名
    ''' </summary>
    Public Property OldTagName As String
        Get
            Return c_OldTagName
        End Get
        Set(ByVal value As String)
            c_OldTagName = value
        End Set
    End Property
    ''' <summary>
    ''' 新タグ名
    ''' </summary>
    Public ReadOnly Property TagName As String
        Get
            Return c_TagName
        End Get
    End Property
    ''' <summary>
    ''' 一覧表示フラグ
    ''' </summary>
    ''' <returns></returns>
    Public Property ListVisibleOnly As Boolean
        Get
            Return c_ListVisibleOnly
        End Get
        Set(ByVal value As Boolean)
            c_ListVisibleOnly = value
        End Set
    End Property
    ''' <summary>
    ''' Optional starting text for the combo box, applied after the list is filled so it overrides
    ''' the first-item selection.
    ''' </summary>
    Public WriteOnly Property Value As String
        Set(ByVal value As String)
            c_Value = value
        End Set
    End Property
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    Private Sub InitForm()
        'ダイアログ用ラベル表示
        Me.lblOldTagName.Text = Me.OldTagName
        'タグの追加
        Me.AddTags()
        ' Len of an unset string is 0, so without a Value the first sorted candidate stays shown.
        If Len(c_Value) <> 0 Then Me.cobTAG.Text = c_Value
        'フォーカスセットのためのSelect
        Me.cobTAG.Select()
    End Sub

    ''' <summary>
    ''' 置換候補タグを追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddTags()
        Dim tagAry As New List(Of String)
        Me.cobTAG.Items.Clear()
        Me.cobTAG.SelectedIndex = -1
        ' TagList must be assigned before the form loads; calling Count on Nothing throws.
        If Me.TagList.Count <> 0 Then
            For i As Integer = 0 To Me.TagList.Count - 1
                Dim info As TagInfo = Me.TagList(i)
                ' Example: with A (visible, count 3), B (hidden, count 2) and {無し}, only A is
                ' offered when ListVisibleOnly is True, and A and B when it is False; {無し} and
                ' zero-count tags are always skipped.
                If info.ListVisible = True OrElse Me.ListVisibleOnly = False Then
                    If info.TagName <> "{無し}" AndAlso info.Count > 0 Then
                        tagAry.Add(info.TagName)
                    End If
                End If
            Next
        End If
        ' Sorted with the default string comparison so the dropdown is alphabetical regardless of
        ' TagList order.
        tagAry.Sort()
        Me.cobTAG.Items.AddRange(tagAry.ToArray)

        ' OK is enabled only when at least one candidate exists.
        If Me.cobTAG.Items.Count > 0 Then
            Me.cobTAG.SelectedIndex = 0
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If
    End Sub
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DropDown style lets the user type a name that is not in the list.
        Me.cobTAG.DropDownStyle = ComboBoxStyle.DropDown
        InitForm()
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Len(Me.cobTAG.Text) = 0 Then
            MsgBox("新タグを入力して下さい")
            Me.cobTAG.Select()
            Exit Sub
        End If
        ' A binary comparison is case-sensitive, so renaming "Tag" to "tag" is accepted.
        If StrComp(Me.lblOldTagName.Text, Me.cobTAG.Text, CompareMethod.Binary) = 0 Then
            MsgBox("旧タグと新タグに同じ値は指定出来ません")
            Me.cobTAG.Select()
            Exit Sub
        End If
        ' TagName is assigned only on this path, after both checks pass.
        Me.c_TagName = Me.cobTAG.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
