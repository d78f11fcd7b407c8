' Keeps five numbered selection stacks: each one stores a saved list of checked files and can
' later re-check those files in the current display. SelectStackSave copies the indices in
' SelectedItem into file-info entries. SelectStackLoad matches stored entries back to rows of
' dsCurrentBmp. Saving must run before SelectStackNo changes, so that the old selection lands in
' the old slot. SelectStackChange and SelectStackReset drive that order and then redraw the
' status, file info and view board.
Imports System.IO



Imports csCore
Imports csCore.Forms
Imports csCore.Win32

Partial Public Class XB
  Inherits csXBForm

#Region "ファイル選択ストック"

  ''' <summary>
  ''' Each key of SelectedItem is a row index into dsCurrentBmp. The same new list is given to both
  ''' CurrentSelectStackFiles and the numbered slot. A SelectStackNo outside 1–5 updates only
  ''' CurrentSelectStackFiles.
  ''' </summary>
  Private Sub SelectStackSave(Optional ByVal UpdDisp As Boolean = False)
    Dim tmplist As New List(Of csFileInfo)

    For Each n As Integer In SelectedItem.Keys
      tmplist.Add(dsCurrentBmp.Item(n).FileInfo)
    Next

    CurrentSelectStackFiles = tmplist
    Select Case Me.SelectStackNo
      Case 1
        SelectStackFiles1 = tmplist
      Case 2
        SelectStackFiles2 = tmplist
      Case 3
        SelectStackFiles3 = tmplist
      Case 4
        SelectStackFiles4 = tmplist
      Case 5
        SelectStackFiles5 = tmplist
    End Select

    If UpdDisp = True Then
      SelectStackStateDisp()
    End If
  End Sub
  ''' <summary>
  ''' SelectStackNo is set first, so this call makes No the active stack even when nothing is found.
  ''' </summary>
  Private Sub SelectStackLoad(ByVal No As Integer)
    Me.SelectStackNo = No

    Dim lst As New List(Of csFileInfo)
    Me.SelectedItemReset(True, False)
    Select Case Me.SelectStackNo
      Case 1
        lst = SelectStackFiles1
      Case 2
        lst = SelectStackFiles2
      Case 3
        lst = SelectStackFiles3
      Case 4
        lst = SelectStackFiles4
      Case 5
        lst = SelectStackFiles5
    End Select
    ' A missing or empty stack leaves the selection just reset, so nothing stays checked.
    If IsNothing(lst) = True OrElse lst.Count = 0 Then Exit Sub

    ' Files are matched on AlbumId plus FileName, taking the first matching row. Entries not in
    ' the current display are skipped and stay in the stack. For example, a stack of three files
    ' with two present at rows 4 and 9 adds keys 4 and 9 and raises SelectedItemCount by 2.
    For n As Integer = 0 To lst.Count - 1
      Dim fi As csFileInfo = lst(n)
      If Len(fi.FileName) = 0 Then Continue For

      For cnt As Integer = 0 To dsCurrentBmp.Count - 1
        Dim cbmp As BitmapInfo = dsCurrentBmp.Item(cnt)
        If cbmp.FileInfo.AlbumId = fi.AlbumId AndAlso cbmp.FileInfo.FileName = fi.FileName Then
          dsCurrentBmp.Item(cnt).Checked = True
          SelectedItemCount += 1
          SelectedItem.Add(cnt, dsCurrentBmp.Item(cnt).FileInfo)
          Exit For
        End If
      Next
    Next
  End Sub
  Private Sub SelectStackChange(ByVal No As Integer, Optional ByVal isSave As Boolean = True)
    Me.Cursor = Cursors.WaitCursor
    ' When isSave is False, the current selection is dropped instead of being written back to its
    ' stack.
    If isSave = True Then
      Call SelectStackSave()
    End If
    Call SelectStackLoad(No)
    Call SelectStackStateDisp()
    Call DispFileInfo()
    Me.pnlVIEWBOARD.Refresh()
    Me.Cursor = Cursors.Default
  End Sub
  ''' <summary>
  ''' The prompt shows the stack name read from the project config key "SelectStackName" plus the
  ''' number.
  ''' </summary>
  Private Sub SelectStackReset(ByVal No As Integer)
    If MsgBox("選択スタック【" & CatalogModules.ReadConfig(Me.CurrentProjectPath, "SelectStackName" & No) & "】の内容をリセットします" & vbCrLf & "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

    Me.Cursor = Cursors.WaitCursor

    Dim lst As New List(Of csFileInfo)
    Me.CurrentSelectStackFiles = lst
    Select Case No
      Case 1
        SelectStackFiles1 = lst
      Case 2
        SelectStackFiles2 = lst
      Case 3
        SelectStackFiles3 = lst
      Case 4
        SelectStackFiles4 = lst
      Case 5
        SelectStackFiles5 = lst
    End Select
    ' Reloading the now-empty stack makes it the active one and leaves no file checked.
    Me.SelectStackLoad(No)
    Me.SelectStackStateDisp()
    Me.DispFileInfo()
    Me.pnlVIEWBOARD.Refresh()
    Me.Cursor = Cursors.Default
  End Sub
  Private Sub SelectStackRename()
    Using frm As New SelectStackRenameForm
      With frm
        .ProjectPath = CurrentProjectPath
        ' The state display is refreshed only when the rename dialog returns OK.
        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
          SelectStackStateDisp()
        End If
      End With
    End Using
  End Sub

#End Region

End Class
