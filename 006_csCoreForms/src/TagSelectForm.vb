' Runs a modal dialog where the user picks a tag name from a combo box filled from the caller's
' TagList. The caller sets TagList, and optionally isInput, ListVisibleOnly and Value, before
' showing the form. On Load the combo style is chosen and the list is filled, sorted and
' preselected. OK copies the matching tag's ID and name into the read-only TagID and TagName
' results.
Imports csCore
Public Class TagSelectForm

    '外部から使用する属性
    Private c_TagList As List(Of TagInfo)
    Public Property TagList() As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            ' Must be set before the form loads; AddTags and the OK handler read Count and
            ' enumerate it without a Nothing check.
            c_TagList = value
        End Set
    End Property

    Private c_TagID As String
    Public ReadOnly Property TagID() As String
        Get
            Return c_TagID
        End Get
    End Property

    Private c_TagName As String
    Public ReadOnly Property TagName() As String
        Get
            Return c_TagName
        End Get
    End Property

    ''' <summary>
    ''' When True the combo box accepts typed text and TagName returns that text even if no tag
    ''' matches.
    ''' </summary>
    Private c_isInput As Boolean
    Public Property isInput() As Boolean
        Get
            Return c_isInput
        End Get
        Set(ByVal value As Boolean)
            c_isInput = value
        End Set
    End Property

    ''' <summary>
    ''' When True (the constructor default), tags with ListVisible False are left out of the list.
    ''' </summary>
    Private c_ListVisibleOnly As Boolean
    Public Property ListVisibleOnly() As Boolean
        Get
            Return c_ListVisibleOnly
        End Get
        Set(ByVal value As Boolean)
            c_ListVisibleOnly = value

        End Set
    End Property

    Private c_Value As String
    ''' <summary>
    ''' Preset text applied to the combo box after the list is filled; an empty or unset value keeps
    ''' the first-item selection.
    ''' </summary>
    Public WriteOnly Property Value() As String
        Set(ByVal value As String)
            c_Value = value
        End Set
    End Property
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        InitializeComponent()

        c_ListVisibleOnly = True
        c_isInput = False
    End Sub

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()

        AddTags()

        ' Len of an unset string is 0, so the preset is skipped unless a value was given.
        If Len(c_Value) Then
            cobTAG.Text = c_Value
        End If

        cobTAG.Select()

    End Sub

    ''' <summary>
    ''' タグの追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddTags()
        Dim ContList As New List(Of String) '並び替え用
        Dim i As Integer

        cobTAG.Items.Clear()
        cobTAG.SelectedIndex = -1

        If TagList.Count Then
            For i = 0 To TagList.Count - 1
                Dim tg As TagInfo = TagList(i)
                ' A tag is listed only if it passes the visibility filter, is not named "{無し}",
                ' and has a Count above zero.
                If tg.ListVisible OrElse Me.ListVisibleOnly = False Then
                    If tg.TagName <> "{無し}" Then
                        If tg.Count > 0 Then
                            ContList.Add(tg.TagName)
                        End If
                    End If
                End If
            Next
        End If

        ' Names are sorted alphabetically rather than kept in TagList order; the first one becomes
        ' the default selection.
        ContList.Sort()
        cobTAG.Items.AddRange(ContList.ToArray)

        If cobTAG.Items.Count > 0 Then
            cobTAG.SelectedIndex = 0
            cmdOK.Enabled = True
        Else
            ' With nothing to choose, OK stays disabled, so only Cancel can close the form.
            cmdOK.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' ロード時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If isInput Then
            cobTAG.DropDownStyle = ComboBoxStyle.DropDown
        Else
            cobTAG.DropDownStyle = ComboBoxStyle.DropDownList
        End If

        InitForm()

    End Sub

    ''' <summary>
    ''' OKボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Results are reset on each OK, so text matching no tag leaves TagID and TagName empty
        ' unless isInput supplies a name.
        c_TagID = ""
        c_TagName = ""

        For Each tg As TagInfo In TagList
            ' The first tag whose name StrComp reports equal to the combo text wins, including
            ' tags that were filtered out of the list.
            If StrComp(cobTAG.Text, tg.TagName) = 0 Then
                c_TagID = tg.TagID
                c_TagName = tg.TagName
                Exit For
            End If
        Next

        If isInput Then
            c_TagName = cobTAG.Text
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    ''' <summary>
    ''' キャンセルボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub
End Class
