' Provides a dialog that edits an image-height filter condition. It takes a height value and a
' comparison operator. Form_Load calls InitForm, which builds the operator list, fills the height
' list and then restores any preset Value and Mark. Callers should set SizeList, CurrentBmp, Value
' and Mark before showing the form and read them back afterwards. OK returns DialogResult.OK,
' Cancel returns Cancel, and the confirmed Delete returns Abort.
Imports System.Windows.Forms
Imports csCore
Public Class FilterImageHeightForm

    Public Property SizeList As List(Of SizeInfo)
    Public Property CurrentBmp As List(Of BitmapInfo)

    Public Property Value As String
    Public Property Mark As String

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Private Sub InitForm()

        ' The operator entries run in the same order as the index mapping in InitForm and
        ' cmdOK_Click. Index 0 is the blank entry, and indexes 1 to 6 map to "=", "<>", "<", "<=",
        ' ">=" and ">".
        cobMARK.Items.Clear()
        cobMARK.Items.AddRange(New String() {"", _
                                             "等しい", _
                                             "等しくない", _
                                             "より小さい", _
                                             "以下", _
                                             "以上", _
                                             "より大きい"})
        cobMARK.SelectedIndex = 1


        ' The checkbox starts checked, so the first height list comes from CurrentBmp.
        Me.chkDISPIMAGEWIDTH.Checked = True
        Call Me.AddImageHeights()

        ' The Delete button appears only when a Value was passed in.
        If Len(Me.Value) <> 0 Then
            Me.cobHEIGHT.Text = Me.Value
            Me.cmdDELETE.Visible = True
        Else
            Me.cmdDELETE.Visible = False
        End If

        If Len(Me.Mark) Then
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
                Case Else
                    Me.cobMARK.SelectedIndex = 0
            End Select
        End If
        cobHEIGHT.Select()
    End Sub
    ''' <summary>
    ''' Refills cobHEIGHT with distinct heights. When the checkbox is clear, it reads SizeList and
    ''' keeps only entries whose Count is above zero. When the checkbox is checked, it reads the
    ''' FileInfo height of each CurrentBmp item.
    ''' </summary>
    Private Sub AddImageHeights()
        Dim i As Integer, _
            objHeight As New List(Of String)

        cobHEIGHT.Items.Clear()
        cobHEIGHT.SelectedIndex = -1

        If chkDISPIMAGEWIDTH.Checked = False Then
            If SizeList.Count Then
                For i = 0 To SizeList.Count - 1
                    With SizeList(i)
                        If .Count > 0 Then
                            ' objHeight holds strings, so each height is compared and stored as
                            ' text.
                            If objHeight.Contains(.Height) = False Then
                                objHeight.Add(.Height)
                            End If
                        End If
                    End With
                Next
            End If
        Else
            Dim objW As New List(Of Integer)
            If CurrentBmp.Count <> 0 Then
                For Each b In CurrentBmp
                    If objW.Contains(b.FileInfo.Height) = False Then
                        objW.Add(b.FileInfo.Height)
                    End If
                Next
            End If
            If objW.Count Then
                For Each w In objW
                    objHeight.Add(w)
                Next
            End If
        End If

        ' The sort compares text, so "100" comes before "20".
        objHeight.Sort()
        cobHEIGHT.Items.AddRange(objHeight.ToArray)
        If cobHEIGHT.Items.Count > 0 Then
            cobHEIGHT.SelectedIndex = 0
        End If
        ' OK stays enabled even when the list is empty, because cmdOK_Click checks the typed text.
        cmdOK.Enabled = True
    End Sub
#Region " Form Control "
    'フォームロード
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cobHEIGHT.DropDownStyle = ComboBoxStyle.DropDown
        Call Me.InitForm()
    End Sub
#End Region
#Region " Button Click "
    ''' <summary>
    ''' OKclick?
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If Len(Me.cobHEIGHT.Text) = 0 Then
            MsgBox("画像高さを選択して下さい")
            Me.cobHEIGHT.Select()
            Exit Sub

        End If

        If Len(Me.cobMARK.Text) = 0 Then
            MsgBox("条件を選択して下さい")
            Me.cobMARK.Select()
            Exit Sub
        End If

        Me.Value = Me.cobHEIGHT.Text
        ' Any index outside 1 to 6 leaves Mark at its earlier value.
        Select Case cobMARK.SelectedIndex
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

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDELETE.Click
        If MsgBox("このフィルタ条件を削除します。" & vbCrLf & "宜しいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
            ' Abort tells the caller to remove the condition instead of saving it.
            DialogResult = DialogResult.Abort
            Me.Close()
        End If
    End Sub

#End Region
#Region " CheckBox Click "
    ''' <summary>
    ''' Each click rebuilds the list from the other source.
    ''' </summary>
    Private Sub chkDISPIMAGEWIDTH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDISPIMAGEWIDTH.Click
        AddImageHeights()
    End Sub
#End Region

End Class
