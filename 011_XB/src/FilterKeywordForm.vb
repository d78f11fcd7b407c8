' Shows a dialog for choosing a keyword tag from TagList and returns the match through the
' read-only TagID and TagName properties. Load sets the combo style from isInput and then calls
' InitForm. InitForm fills the list through AddTags and applies any preset Value. In input mode
' the dialog also accepts a typed name that is not in the list.
Imports System.Windows.Forms
Imports System
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports csCore
Public Class FilterKeywordForm
    Inherits csCore.Forms.csDialogBaseForm

    Private c_TagList As List(Of TagInfo)

    Private c_TagID As String
    ''' <summary>
    ''' Empty when nothing matched, including when a typed name was accepted in input mode.
    ''' </summary>
    Public ReadOnly Property TagID() As String
        Get
            Return Me.c_TagID
        End Get
    End Property

    Private c_TagName As String
    Public ReadOnly Property TagName() As String
        Get
            Return Me.c_TagName
        End Get
    End Property

    Private c_isInput As Boolean
    ''' <summary>
    ''' When True, the combo allows free text, and TagName returns that text even if no tag matches
    ''' it.
    ''' </summary>
    Public Property isInput() As Boolean
        Get
            Return Me.c_isInput
        End Get
        Set(ByVal value As Boolean)
            Me.c_isInput = value
        End Set
    End Property

    Private c_ListVisibleOnly As Boolean
    ''' <summary>
    ''' When True, tags whose ListVisible is False are left out of the combo.
    ''' </summary>
    Public Property ListVisibleOnly() As Boolean
        Get
            Return Me.c_ListVisibleOnly
        End Get
        Set(ByVal value As Boolean)
            Me.c_ListVisibleOnly = value
        End Set
    End Property

    Public WriteOnly Property Value() As String
        Set(ByVal value As String)
            Me.c_Value = value
        End Set
    End Property
    Private c_Value As String

    Public Property TagList() As List(Of TagInfo)
        Get
            Return Me.c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            Me.c_TagList = value
        End Set
    End Property

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' The defaults are the visible tags only, and selection from a fixed list.
        Me.c_ListVisibleOnly = True
        Me.c_isInput = False
    End Sub

    Private Sub InitForm()
        Call AddTags()

        If Len(Me.c_Value) <> 0 Then
            Me.cobTAG.Text = Me.c_Value
        End If

        Me.cobTAG.Select()
    End Sub

    Private Sub AddTags()
        Dim i As Integer
        Dim tlist As List(Of String)
        tlist = New List(Of String)

        Me.cobTAG.Items.Clear()
        Me.cobTAG.SelectedIndex = -1

        If Me.TagList.Count <> 0 Then
            For i = 0 To TagList.Count - 1
                With Me.TagList.Item(i)
                    ' A tag is listed only if it passes the visibility rule, is not the "{無し}"
                    ' entry, and has a Count above zero. Tag names are not de-duplicated.
                    If .ListVisible = True OrElse Me.ListVisibleOnly = False Then
                        If .TagName <> "{無し}" Then
                            If .Count > 0 Then
                                tlist.Add(.TagName)
                            End If
                        End If
                    End If
                End With
            Next
        End If

        tlist.Sort()
        Me.cobTAG.Items.AddRange(tlist.ToArray)

        If Me.cobTAG.Items.Count > 0 Then
            Me.cobTAG.SelectedIndex = 0
            Me.cmdOK.Enabled = True
        Else
            ' With no entries OK stays disabled, even in input mode.
            Me.cmdOK.Enabled = False
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The style is set before InitForm so that the preset Value is applied under the final
        ' style.
        If Me.isInput = True Then
            Me.cobTAG.DropDownStyle = ComboBoxStyle.DropDown
        Else
            Me.cobTAG.DropDownStyle = ComboBoxStyle.DropDownList
        End If

        Call InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim tl As TagInfo
        Me.c_TagID = ""
        Me.c_TagName = ""

        ' The search covers the whole TagList, including tags that AddTags hid. The first entry
        ' whose name compares equal wins.
        For Each tl In Me.TagList
            If StrComp(Me.cobTAG.Text, tl.TagName) = 0 Then
                Me.c_TagID = tl.TagID
                Me.c_TagName = tl.TagName
                Exit For
            End If
        Next

        '該当が無い時は
        If Me.isInput = True Then
            Me.c_TagName = Me.cobTAG.Text
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
