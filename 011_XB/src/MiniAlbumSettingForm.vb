' Lets the user pick the current mini album from a list the caller supplies, and add, copy, rename
' or delete albums, each backed by a .xif file in MAFolderPath. The caller sets MAList,
' CurrentMiniAlbumFileName and MAFolderPath before showing the form. On load the combo box is
' filled in list order, so combo index and list index stay equal in every handler. Each edit
' changes the files and the shared list at once. After any edit, Cancel is disabled and OK reports
' Update as true.
Imports csCore

Public Class MiniAlbumSettingForm

  ''' <summary>
  ''' Reset in InitForm and set only by OK, where it becomes true when an edit has disabled Cancel.
  ''' </summary>
  Private c_Update As Boolean
  ''' <summary>
  ''' 設定がアップデートされた場合に true が設定されます
  ''' </summary>
  Public ReadOnly Property Update() As Boolean

    Get
      Return c_Update
    End Get

  End Property

  Private c_MAFolderPath As String
  ''' <summary>
  ''' ミニアルバムデータの入っているフォルダパス
  ''' </summary>
  Public Property MAFolderPath() As String

    Get
      Return c_MAFolderPath
    End Get
    Set(ByVal value As String)
      c_MAFolderPath = value
    End Set

  End Property

  Private c_CurrentMiniAlbumFileName As String
  ''' <summary>
  ''' カレントミニアルバムファイル名を取得または設定します
  ''' </summary>
  Public Property CurrentMiniAlbumFileName() As String

    Get
      Return c_CurrentMiniAlbumFileName
    End Get
    Set(ByVal value As String)
      c_CurrentMiniAlbumFileName = value
    End Set

  End Property

  ''' <summary>
  ''' InitForm reads this on load, so it must be set first. It is handed to
  ''' MiniAlbumSettingCreateForm as the same list object, and adds, renames and deletes change the
  ''' caller's list itself.
  ''' </summary>
  Private c_MAList As List(Of MAInfo)
  ''' <summary>
  ''' ミニアルバムリスト
  ''' </summary>
  Public Property MAList() As List(Of MAInfo)

    Get
      Return c_MAList
    End Get
    Set(ByVal value As List(Of MAInfo))
      c_MAList = value
    End Set

  End Property

  ''' <summary>
  ''' フォームの初期化を行ないます
  ''' </summary>
  Private Sub InitForm()

    c_Update = False

    Dim i As Integer
    Dim currentMAIndex As Integer = -1

    '一旦クリア
    cobMINIALBUM.Items.Clear()
    ' With an empty list the combo stays empty and nothing is selected.
    If MAList.Count = 0 Then Exit Sub

    'ミニアルバム一覧を設定
    For i = 0 To MAList.Count - 1
      cobMINIALBUM.Items.Add(MAList(i).Name)
      'カレントミニアルバムのインデックスを得ておく
      If MAList(i).FileName = CurrentMiniAlbumFileName Then currentMAIndex = i
    Next
    'カレントミニアルバムが見つかった場合はそこへ移動
    If currentMAIndex <> -1 Then
      ' If no entry's FileName matches, nothing is selected.
      cobMINIALBUM.SelectedIndex = currentMAIndex
    End If

  End Sub

  Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    'フォーム初期化
    Call InitForm()
  End Sub

  Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

    ' Cancel is disabled only by the edit handlers, so this is true exactly when something was
    ' changed.
    c_Update = Not cmdCANCEL.Enabled
    ' With no selection the file name is left as the caller set it; otherwise the list entry at
    ' the combo index supplies it.
    If cobMINIALBUM.SelectedIndex <> -1 Then CurrentMiniAlbumFileName = MAList(cobMINIALBUM.SelectedIndex).FileName
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()

  End Sub

  Private Sub cmdCANCEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click

    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()

  End Sub

  Private Sub cmdMINIALBUM_ADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMINIALBUM_ADD.Click

    Dim objForm As New MiniAlbumSettingCreateForm

    objForm.SyoriFlg = "1"
    objForm.MAList = MAList

    If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
      '確定された
      Dim MiniAlbumFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
      ' The name is the current time as year.month.day.hour.minute.second.millisecond plus .xif.
      ' The new file holds an XML root with one empty node element.
      Dim sw As IO.TextWriter = IO.File.CreateText(MAFolderPath & "/" & MiniAlbumFileName)
      sw.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
      sw.WriteLine("<root>")
      sw.WriteLine("<node>")
      sw.WriteLine("</node>")
      sw.WriteLine("</root>")
      sw.Close()

      ' Filled field by field and given type user, so it can later be deleted, unlike system
      ' entries.
      Dim MA As MAInfo
      MA.Name = objForm.MiniAlbumName
      MA.DisplayName = objForm.DisplayName
      MA.FileName = MiniAlbumFileName
      MA.Type = "user"
      MAList.Add(MA)

      cobMINIALBUM.Items.Add(MA.Name)

      '追加したものを選択状態にする
      cobMINIALBUM.SelectedIndex = cobMINIALBUM.Items.Count - 1
      ' The file now exists and the list has changed, so Cancel could not undo this and is turned
      ' off.
      cmdCANCEL.Enabled = False
    End If

  End Sub

  Private Sub cmdMINIALBUM_COPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMINIALBUM_COPY.Click

    Dim objForm As New MiniAlbumSettingCreateForm

    objForm.SyoriFlg = "2"
    objForm.MAList = MAList
    ' The selected album's name and display name are preset in the create form.
    objForm.MiniAlbumName = MAList(cobMINIALBUM.SelectedIndex).Name
    objForm.DisplayName = MAList(cobMINIALBUM.SelectedIndex).DisplayName
    If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
      '確定された

      'コピーするミニアルバムファイル名を保持
      Dim tempName As String = MAList(cobMINIALBUM.SelectedIndex).FileName
      Dim MiniAlbumFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
      ' The new entry points to a copy of the selected album's file under a fresh time-stamped
      ' name.
      FileCopy(MAFolderPath & "/" & tempName, MAFolderPath & "/" & MiniAlbumFileName)

      Dim MA As MAInfo
      MA.Name = objForm.MiniAlbumName
      MA.DisplayName = objForm.DisplayName
      MA.FileName = MiniAlbumFileName
      MA.Type = "user"
      MAList.Add(MA)

      cobMINIALBUM.Items.Add(MA.Name)

      '追加したものを選択状態にする
      cobMINIALBUM.SelectedIndex = cobMINIALBUM.Items.Count - 1
      cmdCANCEL.Enabled = False
    End If

  End Sub

  Private Sub cmdMINIALBUM_RENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMINIALBUM_RENAME.Click

    Dim objForm As New MiniAlbumSettingCreateForm

    objForm.SyoriFlg = "3"
    objForm.MAList = MAList
    objForm.MiniAlbumName = MAList(cobMINIALBUM.SelectedIndex).Name
    objForm.DisplayName = MAList(cobMINIALBUM.SelectedIndex).DisplayName
    objForm.Index = cobMINIALBUM.SelectedIndex
    If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
      '確定された
      Dim MA As MAInfo
      ' The entry is read out, changed and stored back by index so the list itself holds the new
      ' names. The file name stays the same.
      MA = MAList(cobMINIALBUM.SelectedIndex)
      MA.Name = objForm.MiniAlbumName
      MA.DisplayName = objForm.DisplayName
      MAList(cobMINIALBUM.SelectedIndex) = MA
      cobMINIALBUM.Items(cobMINIALBUM.SelectedIndex) = objForm.MiniAlbumName
      cmdCANCEL.Enabled = False
    End If

  End Sub

  Private Sub cmdMINIALBUM_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMINIALBUM_DEL.Click

    Dim MA As MAInfo
    Dim currentMAIndex As Integer

    currentMAIndex = cobMINIALBUM.SelectedIndex

    ' Entries of type system are refused before any prompt or file change.
    If MAList(currentMAIndex).Type = "system" Then
      MsgBox("システムミニアルバムは削除できません")
      Exit Sub
    End If

    ' DefaultButton2 makes Cancel the default button, so pressing Enter does not delete.
    If MsgBox("選択されているミニアルバムファイル【" & cobMINIALBUM.Text & "】を削除します" & vbNewLine & "よろしいですか？" & vbNewLine & vbNewLine & "※この操作は取り消せません", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub

    ' Both folders are created if missing so that the move target exists. The file is moved into
    ' backup, not deleted.
    If IO.Directory.Exists(MAFolderPath) = False Then IO.Directory.CreateDirectory(MAFolderPath)
    If IO.Directory.Exists(MAFolderPath & "/backup") = False Then IO.Directory.CreateDirectory(MAFolderPath & "/backup")

    'バックアップフォルダへ移動
    IO.File.Move(MAFolderPath & "/" & MAList(currentMAIndex).FileName, MAFolderPath & "/backup/" & MAList(currentMAIndex).FileName)

    MA = MAList(currentMAIndex)
    ' Remove drops the first entry equal to the read-out value. The combo item at the same index
    ' is removed next to keep both in step.
    MAList.Remove(MA)
    MA = Nothing

    cobMINIALBUM.Items.RemoveAt(currentMAIndex)
    ' Selection falls back to the first album, or to none if the list is now empty.
    If cobMINIALBUM.Items.Count > 0 Then cobMINIALBUM.SelectedIndex = 0
    cmdCANCEL.Enabled = False

  End Sub

End Class
