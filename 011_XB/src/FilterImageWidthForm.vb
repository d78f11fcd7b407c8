' Shows a dialog for building an image-width filter: the user picks or types a width and a
' comparison operator, and the result goes back through the Value and Mark properties. Load calls
' InitForm, which fills the operator list, fills the width list through AddImageWidths and then
' applies any preset Value and Mark. The checkbox chooses the source of the width list: CurrentBmp
' when checked, or SizeList when unchecked. OK returns DialogResult.OK with the chosen values.
' Delete is offered only when a Value was preset, and it returns Abort.
Imports System.Windows.Forms
Imports System
Imports System.IO
Imports System.Collections.Generic
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports csCore
Public Class FilterImageWidthForm
    Inherits csCore.Forms.csDialogBaseForm

    ''' <summary>
    ''' Width entries used when the checkbox is unchecked; only entries with Count above zero add
    ''' their width to the list.
    ''' </summary>
    Private c_SizeList As List(Of SizeInfo)
    ''' <summary>
    ''' Bitmaps whose FileInfo.Width fills the list when the checkbox is checked. It is read without
    ''' a Nothing check, so the caller must set it before showing the form.
    ''' </summary>
    Private c_CurrentBmp As List(Of BitmapInfo)

    Private c_Value As String
    ''' <summary>
    ''' Operator text, one of = &lt;&gt; &lt; &lt;= &gt;= &gt;. InitForm and cmdOK_Click translate
    ''' it to and from positions in cobMARK.
    ''' </summary>
    Private c_Mark As String

    Public Property SizeList() As List(Of SizeInfo)
        Get
            Return Me.c_SizeList
        End Get
        Set(ByVal value As List(Of SizeInfo))
            Me.c_SizeList = value
        End Set
    End Property
    Public Property CurrentBmp() As List(Of BitmapInfo)
        Get
            Return Me.c_CurrentBmp
        End Get
        Set(ByVal value As List(Of BitmapInfo))
            Me.c_CurrentBmp = value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return Me.c_Value
        End Get
        Set(ByVal value As String)
            Me.c_Value = value
        End Set
    End Property
    Public Property Mark() As String
        Get
            Return Me.c_Mark
        End Get
        Set(ByVal value As String)
            Me.c_Mark = value
        End Set
    End Property

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()
    End Sub

    Private Sub InitForm()
        ''コンボ作成
        Me.cobMARK.Items.Clear()
        ' The item positions must match both Select Case blocks: index 0 is a blank entry, and
        ' indexes 1 to 6 stand for =, <>, <, <=, >=, >.
        Me.cobMARK.Items.AddRange(New String() {"", "等しい", "等しくない", "より小さい", "以下", "以上", "より大きい"})

        Me.cobMARK.SelectedIndex = 1

        ' Set before AddImageWidths so the first list comes from CurrentBmp. Setting Checked in
        ' code does not raise Click, so the list is not built twice.
        Me.chkDISPIMAGEWIDTH.Checked = True

        Call Me.AddImageWidths()

        ' This runs after AddImageWidths has selected index 0, so a preset Value replaces that
        ' default text.
        If Len(Me.Value) <> 0 Then
            Me.cobWIDTH.Text = Me.Value
            Me.cmdDELETE.Visible = True
        Else
            Me.cmdDELETE.Visible = False
        End If

        If Len(Me.Mark) <> 0 Then
            Select Case Me.Mark
                Case "="
                    Me.cobMARK.SelectedIndex = 1
                Case "<>"
                    Me.cobMARK.SelectedIndex = 2
                Case "<"
                    Me.cobMARK.SelectedIndex = 3
                Case "<="
                    Me.cobMARK.SelectedIndex = 4
                Case ">="
                    Me.cobMARK.SelectedIndex = 5
                Case ">"
                    Me.cobMARK.SelectedIndex = 6
                ' An unknown Mark selects the blank entry, so OK will reject it until the user
                ' picks an operator.
                Case Else
                    Me.cobMARK.SelectedIndex = 0
            End Select
        End If

        Me.cobWIDTH.Select()
    End Sub

    Private Sub AddImageWidths()
        Dim i As Integer
        Dim W As List(Of String)
        W = New List(Of String)
        Me.cobWIDTH.Items.Clear()
        ' Clearing the selection first means the text is empty if neither source yields a width.
        Me.cobWIDTH.SelectedIndex = -1

        If Me.chkDISPIMAGEWIDTH.Checked = False Then
            If Me.SizeList.Count <> 0 Then
                For i = 0 To Me.SizeList.Count - 1
                    With Me.SizeList.Item(i)
                        ' Widths are compared as strings here, so a duplicate width is added once.
                        If .Count > 0 Then
                            If W.Contains(CStr(.Width)) = False Then
                                W.Add(CStr(.Width))
                            End If
                        End If
                    End With
                Next
            End If

        Else
            Dim WClist As List(Of Integer)
            WClist = New List(Of Integer)
            ''メインディレクトリのみの画像リスト
            If Me.CurrentBmp.Count <> 0 Then
                For Each F As BitmapInfo In Me.CurrentBmp
                    ' Duplicates are removed as integers before they are converted to text.
                    If WClist.Contains(F.FileInfo.Width) = False Then
                        WClist.Add(F.FileInfo.Width)
                    End If
                Next
            End If
            If WClist.Count <> 0 Then
                For Each C As Integer In WClist
                    W.Add(CStr(C))
                Next
            End If

        End If

        ' The sort is a text sort, so for example "1024" is placed before "800".
        W.Sort()
        Me.cobWIDTH.Items.AddRange(W.ToArray)

        If Me.cobWIDTH.Items.Count > 0 Then
            Me.cobWIDTH.SelectedIndex = 0
        End If

        Me.cmdOK.Enabled = True
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' DropDown lets the user type a width that is not in the list. The typed text is returned
        ' unchecked as Value.
        Me.cobWIDTH.DropDownStyle = ComboBoxStyle.DropDown
        Call InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If Len(Me.cobWIDTH.Text) = 0 Then
            MsgBox("画像幅を選択して下さい")
            Me.cobWIDTH.Select()
            Exit Sub
        End If

        ' Index 0 holds an empty string, so choosing it lands here as well.
        If Len(Me.cobMARK.Text) = 0 Then
            MsgBox("条件を選択して下さい")
            Me.cobMARK.Select()
            Exit Sub
        End If

        ' Mark is set only for indexes 1 to 6, and the check above blocks the blank entry.
        Me.Value = Me.cobWIDTH.Text
        Select Case Me.cobMARK.SelectedIndex
            Case 1
                Me.Mark = "="
            Case 2
                Me.Mark = "<>"
            Case 3
                Me.Mark = "<"
            Case 4
                Me.Mark = "<="
            Case 5
                Me.Mark = ">="
            Case 6
                Me.Mark = ">"
        End Select

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDELETE.Click
        Dim ans As Integer
        ans = MsgBox("このフィルタ条件を削除します。" & vbCrLf & _
                     "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2)

        If ans = MsgBoxResult.Ok Then
            ' Abort tells the caller to remove this filter, as opposed to OK or Cancel.
            ' DefaultButton2 makes Cancel the default answer.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If

    End Sub

    Private Sub chkDISPIMAGEWIDTH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDISPIMAGEWIDTH.Click
        ' Rebuilding the list clears any typed width and selects the first entry of the new
        ' source.
        Call AddImageWidths()
    End Sub
End Class
