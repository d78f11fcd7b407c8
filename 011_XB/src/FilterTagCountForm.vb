' A modal dialog that edits a filter condition on how many tags an image has. The caller fills
' CurrentBmp, Value and Mark before showing it. Form_Load builds the comparison list and the count
' list from the images, then restores Value and Mark into the controls. OK writes the chosen count
' text and comparison symbol back to Value and Mark, Cancel returns without changing them, and
' Delete returns Abort so the caller can drop the condition.
Imports csCore

Public Class FilterTagCountForm
  Inherits csCore.Forms.csDialogBaseForm

#Region "  Declarations  "
  ''' <summary>
  ''' Images whose tag counts fill the count list; it must be set before the form loads, because
  ''' AddTagCounts reads its Count.
  ''' </summary>
  Private c_CurrentBmp As List(Of BitmapInfo)
  Private c_Value As String
  Private c_Mark As String
#End Region

#Region "プロパティ"
  ''' <summary>関連画像</summary>
  Public Property CurrentBmp As List(Of BitmapInfo)
    Get
      Return c_CurrentBmp
    End Get
    Set(value As List(Of BitmapInfo))
      c_CurrentBmp = value
    End Set
  End Property
  ''' <summary>タグ設定数</summary>
  Public Property Value As String
    Get
      Return c_Value
    End Get
    Set(value As String)
      c_Value = value
    End Set
  End Property
  ''' <summary>記号</summary>
  Public Property Mark As String
    Get
      Return c_Mark
    End Get
    Set(value As String)
      c_Mark = value
    End Set
  End Property
#End Region

#Region "  New  "
  Public Sub New()
    ' この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

    ' InitializeComponent() 呼び出しの後で初期化を追加します。

  End Sub
#End Region

  '-------------------------------------------------------------------------

  '=========================================================================
  '機能：フォーム初期化
  '引数：なし
  '戻値：なし
  '=========================================================================
  Private Sub InitForm()

    Me.cobMARK.Items.Clear()
    ' Index 0 is blank and indexes 1 to 6 stand for =, <>, <, <=, >=, > in that order; InitForm
    ' and cmdOK_Click both depend on this order.
    Me.cobMARK.Items.AddRange(New String() {"", "等しい", "等しくない", "より小さい", "以下", "以上", "より大きい"})
    Me.cobMARK.SelectedIndex = 1
    Me.chkDISPTAGCOUNTS.Checked = True

    AddTagCounts()

    If Len(Value) Then
      ' Runs after AddTagCounts so the saved count replaces the first entry that AddTagCounts
      ' selected; Delete is offered only when a condition already exists.
      Me.cobTAGCOUNT.Text = Value
      Me.cmdDELETE.Visible = True
    Else
      Me.cmdDELETE.Visible = False
    End If

    If Len(Mark) Then
      Select Case Mark
        Case "=" : Me.cobMARK.SelectedIndex = 1
        Case "<>" : Me.cobMARK.SelectedIndex = 2
        Case "<" : Me.cobMARK.SelectedIndex = 3
        Case "<=" : Me.cobMARK.SelectedIndex = 4
        Case ">=" : Me.cobMARK.SelectedIndex = 5
        Case ">" : Me.cobMARK.SelectedIndex = 6
        ' An unknown symbol selects the blank entry, which cmdOK_Click then rejects until a
        ' comparison is chosen.
        Case Else : Me.cobMARK.SelectedIndex = 0
      End Select
    End If

    Me.cobTAGCOUNT.Select()
  End Sub

  Private Sub AddTagCounts()
    Dim Tags As New List(Of String)
    Dim n As Integer
    Me.cobTAGCOUNT.Items.Clear()
    Me.cobTAGCOUNT.SelectedIndex = -1

    If Me.chkDISPTAGCOUNTS.Checked Then
      Dim counts As New List(Of Integer)
      ' Throws if CurrentBmp was never set, since InitForm always checks the box before calling
      ' this.
      If CurrentBmp.Count Then
        For Each b As BitmapInfo In Me.CurrentBmp
          n = b.FileInfo.Tag.Count
          If n = 1 Then
            ' An image whose only tag is the {無し} placeholder counts as having zero tags, so it
            ' groups with untagged images.
            If b.FileInfo.Tag(0).TagName = "{無し}" Then n = 0
          End If
          ' Only distinct counts are kept: images with 2, 0 and 2 tags give 2 and 0.
          If Not counts.Contains(n) Then counts.Add(n)
        Next
      End If

      If counts.Count Then
        For Each i As Integer In counts
          Tags.Add(CStr(i))
        Next
      End If
    End If

    ' Sorts the text rather than the numbers, so counts 2, 10 and 0 are listed as 0, 10, 2.
    Tags.Sort()

    Me.cobTAGCOUNT.Items.AddRange(Tags.ToArray())
    If (Me.cobTAGCOUNT.Items.Count > 0) Then Me.cobTAGCOUNT.SelectedIndex = 0

    Me.cmdOK.Enabled = True
  End Sub

  '=========================================================================
  '機能：フォーム起動
  '引数：Sender     ：発生元
  '      e          ：イベント
  '戻値：なし
  '=========================================================================
  Private Sub Form_Load(ByVal sender As System.Object _
                        , ByVal e As System.EventArgs) Handles MyBase.Load

    ' An editable box lets the user type a count that no current image has.
    Me.cobTAGCOUNT.DropDownStyle = ComboBoxStyle.DropDown
    Me.InitForm()
  End Sub

  '=========================================================================
  '機能：OKボタン押下
  '引数：Sender     ：発生元
  '      e          ：イベント
  '戻値：なし
  '=========================================================================
  Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
    If Len(Me.cobTAGCOUNT.Text) = 0 Then
      MsgBox("タグ設定数を指定して下さい")
      Me.cobTAGCOUNT.Select()
      Exit Sub
    End If

    If Len(Me.cobMARK.Text) = 0 Then
      MsgBox("条件を選択して下さい")
      Me.cobMARK.Select()
      Exit Sub
    End If

    ' The count goes back as the typed text, with no numeric check.
    Me.Value = Me.cobTAGCOUNT.Text
    Select Case Me.cobMARK.SelectedIndex
      Case 1 : Me.Mark = "="
      Case 2 : Me.Mark = "<>"
      Case 3 : Me.Mark = "<"
      Case 4 : Me.Mark = "<="
      Case 5 : Me.Mark = ">="
      Case 6 : Me.Mark = ">"
    End Select
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  '=========================================================================
  '機能：キャンセルボタン押下
  '引数：Sender     ：発生元
  '      e          ：イベント
  '戻値：なし
  '=========================================================================
  Private Sub cmdCANCEL_Click(sender As System.Object, e As System.EventArgs) Handles cmdCANCEL.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  '=========================================================================
  '機能：削除ボタン押下
  '引数：Sender     ：発生元
  '      e          ：イベント
  '戻値：なし
  '=========================================================================
  Private Sub cmdDELETE_Click(sender As System.Object, e As System.EventArgs) Handles cmdDELETE.Click
    If MsgBox("このフィルタ条件を削除します。" + vbCrLf + "宜しいですか？" _
              , vbOKCancel Or vbDefaultButton2) = vbOK Then
      ' Abort tells the caller to remove the condition rather than update it.
      Me.DialogResult = Windows.Forms.DialogResult.Abort
      Me.Close()
    End If

  End Sub

  Private Sub chkDISPIMAGEPRIORITY_Click(sender As System.Object, e As System.EventArgs) Handles chkDISPTAGCOUNTS.Click
    ' Unchecking the box rebuilds the list empty, leaving typed entry as the only input.
    AddTagCounts()
  End Sub
End Class
