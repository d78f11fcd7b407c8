' Starts the XB main form and allows only a single running copy unless the command line contains
' /nocheck. Also holds shared helpers that find an item's entry in a BitmapInfo array and remove
' an entry from one.
Imports csCore

Public Module Module1

  <STAThread()> _
  Public Sub Main()

    ' InStr returns a position above zero when /nocheck appears anywhere in the command line.
    If InStr(Command(), "/nocheck") > 0 Then
      Application.EnableVisualStyles()
      Application.SetCompatibleTextRenderingDefault(False)
      Application.Run(New XB)
    Else
      ' The named mutex XB_APP is shared across processes. WaitOne(0) returns at once, and false
      ' means another copy still holds it.
      Dim mu As New System.Threading.Mutex(False, "XB_APP")
      'ミューテックスの所有権を要求する
      If mu.WaitOne(0, False) = False Then
        'すでに起動していると判断する
        MessageBox.Show("既に起動しているか、終了処理中です")
        Return
      End If

      Application.EnableVisualStyles()
      Application.SetCompatibleTextRenderingDefault(False)
      ' Run blocks until the main form closes, and only then is the mutex released.
      Application.Run(New XB)

      'ミューテックスを解放する
      mu.ReleaseMutex()
    End If

  End Sub

  ''' <summary>
  ''' 選択されているリストビューアイテムのインデックスを返します
  ''' </summary>
  Public Function GetSelectedListViewItemIndex(ByVal sender As ListViewItem, ByVal ds() As BitmapInfo, ByVal DisplayMode As String) As Integer

    '画面が更新された時に選択されているアイテム番号を調べる
    'ただし、次々と選択を変更した場合はちゃんと検出できない
    '※ちゃんと検出するには時間をかけずにサクサク選択しなければならない
    Dim i As Integer
    ' Each element's key is FolderPath & "/" & FileName, compared with the item's Tag. The first
    ' match wins, and -1 means none matched.
    For i = 0 To UBound(ds)
      '選択されているリストビューへ格納されているタグと一致するインデックスを調べる
      If sender.Tag = ds(i).FolderPath & "/" & ds(i).FileName Then
        Return i
      End If
    Next i

    Return -1

  End Function

  Private Function ConvPictureToListViewItemIndex(ByVal ds() As BitmapInfo, ByVal lv As ListView, ByVal pi As Integer, ByVal li As Integer, ByVal DisplayMode As String)

    Return Nothing

  End Function

  Private Function ConvListViewItemToPictureIndex(ByVal ds() As BitmapInfo, ByVal lv As ListView, ByVal pi As Integer, ByVal li As Integer, ByVal DisplayMode As String)

    Return Nothing

  End Function

  ''' <summary>
  ''' BitmapInfo配列要素削除
  ''' </summary>
  ''' <param name="TargetDim">対象の配列</param>
  ''' <param name="deleteindex">削除するインデックス</param>
  Public Function BitmapInfoDimRemove(ByRef TargetDim() As BitmapInfo, ByVal deleteindex As Integer) As Boolean

    ' Array.Copy shifts the elements after deleteindex down by one, and removing the last element
    ' needs no shift. For length 4 and deleteindex 1, it copies 2 elements from index 2 to index
    ' 1.
    If TargetDim.Length - 1 <> deleteindex Then
      Array.Copy(TargetDim, deleteindex + 1, TargetDim, deleteindex, TargetDim.Length - deleteindex - 1)
    End If
    ' A one-element array is replaced by a fresh single default element rather than emptied.
    ' Otherwise ReDim Preserve drops the now-duplicated last slot, so 4 elements become 3. ByRef
    ' lets the caller see the new array.
    If TargetDim.Length - 1 = 0 Then
      ReDim TargetDim(0)
    Else
      ReDim Preserve TargetDim(TargetDim.Length - 2)
    End If

    Return True

  End Function

End Module
