' Builds a list of filter criteria, each a type, a value and a comparison, in a modal dialog and
' stores it as XML in a file. On load the form sets up the grid columns and reads any criteria
' already in the file into lsvJOKEN1. The add buttons, and a click on a row, open a child dialog
' for each type; its Value and Mark are converted to and from the Japanese labels shown in the
' grid. Execute writes the grid back to the same file and closes with OK only if the write worked,
' while Cancel closes without writing. The grid text is the only state shared by loading, editing
' and saving, so every type label and condition label must be spelled the same in each method.
Imports System.Xml
Imports csCore

Public Class FilterForm
    ''' <summary>
    ''' Folder of the filter file. The file path is this value, a "/" and FilterFileName.
    ''' </summary>
    Private c_FilterPath As String '現在のフィルタリストファイルのパス
    Private c_FilterID As String '現在のフィルタリストID
    ''' <summary>
    ''' When this is Nothing or empty at load, InitSet replaces it with lastfilter.xif. In that case
    ''' the same default file is read at load and rewritten on Execute.
    ''' </summary>
    Private c_FilterFileName As String 'デフォルトのフィルダリストファイル名

    ''' <summary>
    ''' Read only when a file path is built: by LoadFilterCatalog during Form_Load and by
    ''' WriteFilterCatalog on Execute. Changing it after the form has loaded changes only where the
    ''' next save goes, not what the grid shows.
    ''' </summary>
    Public Property FilterPath() As String
        Get
            Return c_FilterPath
        End Get
        Set(ByVal value As String)
            c_FilterPath = value
        End Set
    End Property

    Public Property FilterID() As String
        Get
            Return c_FilterID
        End Get
        Set(ByVal value As String)
            c_FilterID = value
        End Set
    End Property

    ''' <summary>
    ''' InitSet writes the default name back through this setter, so after the form loads the caller
    ''' can read the name of the file the dialog actually used.
    ''' </summary>
    Public Property FilterFileName() As String
        Get
            Return c_FilterFileName
        End Get
        Set(ByVal value As String)
            c_FilterFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Handed to FilterTagForm both when a tag row is added and when one is edited; this form does
    ''' not read its entries itself.
    ''' </summary>
    Private c_TagList As List(Of TagInfo)
    Public Property TagList() As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            c_TagList = value
        End Set
    End Property

    ''' <summary>
    ''' Handed only to FilterExtensionForm, in the add handler and in the edit branch for 拡張子 rows.
    ''' </summary>
    Private c_ExtList As List(Of ExtInfo)
    Public Property ExtList() As List(Of ExtInfo)
        Get
            Return c_ExtList
        End Get
        Set(ByVal value As List(Of ExtInfo))
            c_ExtList = value
        End Set
    End Property

    ''' <summary>
    ''' Given to FilterImageWidthForm and FilterImageHeightForm, both when adding and when editing
    ''' width and height rows.
    ''' </summary>
    Private c_SizeList As List(Of SizeInfo)
    Public Property SizeList() As List(Of SizeInfo)
        Get
            Return c_SizeList
        End Get
        Set(ByVal value As List(Of SizeInfo))
            c_SizeList = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to every add dialog except FilterExtensionForm. In the row edit handler, the ファイル名,
    ''' 拡張子 and メモ branches do not set it on their dialogs.
    ''' </summary>
    Private c_CurrentBmp As List(Of BitmapInfo)
    Public Property CurrentBmp() As List(Of BitmapInfo)
        Get
            Return c_CurrentBmp
        End Get
        Set(ByVal value As List(Of BitmapInfo))
            c_CurrentBmp = value
        End Set
    End Property

    Private c_AlbumID As String 'アルバムID
    Private c_AlbumName As String
    Private c_AlbumFileCount As Integer

    Public Property AlbumID() As String
        Get
            Return c_AlbumID
        End Get
        Set(ByVal value As String)
            c_AlbumID = value
        End Set
    End Property
    Public Property AlbumName() As String
        Get
            Return c_AlbumName
        End Get
        Set(ByVal value As String)
            c_AlbumName = value
        End Set
    End Property
    Public Property AlbumFileCount() As Integer
        Get
            Return c_AlbumFileCount
        End Get
        Set(ByVal value As Integer)
            c_AlbumFileCount = value
        End Set
    End Property

    '初期設定
    Private Sub InitSet()

        ' Columns are rebuilt from scratch so that column 0 holds the type label, SubItems(1) the
        ' value and SubItems(2) the condition label. Every other method in the form reads and
        ' writes rows by these positions.
        lsvJOKEN1.Columns.Clear()
        lsvJOKEN1.Items.Clear()
        lsvJOKEN1.Columns.Add("種類", 88, HorizontalAlignment.Center)
        lsvJOKEN1.Columns.Add("値", 144, HorizontalAlignment.Center)
        lsvJOKEN1.Columns.Add("条件", 155, HorizontalAlignment.Center)

        ' Len returns 0 for Nothing as well as for an empty string, so an unset name also falls
        ' back to the default file.
        If Len(FilterFileName) = 0 Then
            FilterFileName = "lastfilter.xif"
        End If
        ' The Boolean result is ignored. A missing file leaves the grid empty, and a parse failure
        ' leaves only the rows read before it; either way the user can still build and save a
        ' list.
        LoadFilterCatalog()

        ' Gives the Execute button focus, so pressing Enter right after the dialog opens saves the
        ' loaded criteria unchanged.
        Me.cmdEXEC.Select()
    End Sub

    '実行
    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click
        'ファイルに書き込む
        If WriteFilterCatalog() = False Then
            ' WriteFilterCatalog catches every exception and reports it only as False, so this
            ' message is the only sign of a failed save and no error detail reaches the user.
            MsgBox("フィルタ情報を保存できませんでした。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The dialog returns OK only when the file was written. Otherwise it stays open.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    'キャンセル
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' Nothing is written here. Rows added, edited, deleted or reset since the form opened are
        ' dropped, and the file keeps its previous content.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'フォームがロードされる時
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Because the file is read as soon as the form loads, the caller must set FilterPath,
        ' FilterFileName and the lists before ShowDialog.
        Call InitSet()
    End Sub

    '条件設定初期化
    Private Sub cmdRESET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRESET.Click
        ' Only the grid is cleared after confirmation. The file changes only if Execute is pressed
        ' afterwards, and then an empty list1 element is written.
        If MsgBox("フィルタ情報を初期化します。" & vbCrLf & "宜しいですか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            lsvJOKEN1.Items.Clear()
        End If
    End Sub


    'ファイル名条件追加
    Private Sub cmdADDFILTER_FILENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_FILENAME.Click
        ' Every add handler follows one pattern. It opens the child dialog for its type with blank
        ' input. On OK it appends a row whose type label is fixed, whose value is the dialog's
        ' Value and whose condition label is mapped from Mark.
        Dim frm As FilterFileNameForm
        Dim lsv As ListView
        Dim item As ListViewItem
        frm = New FilterFileNameForm
        frm.CurrentBmp = Me.CurrentBmp
        ' Value and Mark start empty, so the dialog opens with no preselected condition. The edit
        ' path in lsvJOKEN1_MouseClick instead fills them from the clicked row.
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                ' The target list comes from the selected tab; index 0 is lsvJOKEN1, the only list
                ' that LoadFilterCatalog and WriteFilterCatalog read and write.
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                item = New ListViewItem("ファイル名")
                item.SubItems.Add(frm.Value)
                ' Text conditions: = and <> become 等しい (equal) and 等しくない (not equal), and L, M and
                ' R become labels reading "starts with", "contains" and "ends with". For example,
                ' Value abc with Mark L gives the row ファイル名 / abc / が頭に付く.
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                    Case "L"
                        item.SubItems.Add("が頭に付く")
                    Case "M"
                        item.SubItems.Add("を含む")
                    Case "R"
                        item.SubItems.Add("が後ろに付く")
                End Select
                ' A Mark outside the listed codes adds no condition sub-item, so the row is
                ' appended with only two columns.
                lsv.Items.Add(item)
            ' When adding, Abort does the same as Cancel. Only the edit handler gives Abort a
            ' meaning, removing the row.
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select

    End Sub

    '拡張子条件追加
    Private Sub cmdADDFILTER_EXTENSION_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_EXTENSION.Click
        Dim frm As FilterExtensionForm
        Dim lsv As ListView
        Dim item As ListViewItem
        frm = New FilterExtensionForm
        ' The extension dialog gets ExtList instead of CurrentBmp.
        frm.ExtList = Me.ExtList
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                item = New ListViewItem("拡張子")
                item.SubItems.Add(frm.Value)
                ' Extension conditions map only = and <>. These match the two codes that
                ' LoadFilterCatalog and WriteFilterCatalog handle for the ext type.
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                End Select
                lsv.Items.Add(item)
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select
    End Sub

    '画像幅条件追加
    Private Sub cmdADDFILTER_IMAGEWIDTH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_IMAGEWIDTH.Click
        Dim frm As FilterImageWidthForm
        Dim lsv As ListView
        Dim item As ListViewItem
        frm = New FilterImageWidthForm
        ' Width gets SizeList and CurrentBmp; the height handler below passes the same two.
        frm.SizeList = Me.SizeList
        frm.CurrentBmp = Me.CurrentBmp
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                item = New ListViewItem("画像幅")
                item.SubItems.Add(frm.Value)
                ' Numeric conditions use six codes, each stored in the grid as a label. For
                ' example, Mark <= becomes 以下 (at most), and WriteFilterCatalog turns 以下 back into
                ' <= when saving.
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                    Case "<"
                        item.SubItems.Add("より小さい")
                    Case "<="
                        item.SubItems.Add("以下")
                    Case ">="
                        item.SubItems.Add("以上")
                    Case ">"
                        item.SubItems.Add("より大きい")
                End Select
                lsv.Items.Add(item)
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select
    End Sub

    '画像高さ条件追加
    Private Sub cmdADDFILTER_IMAGEHEIGHT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_IMAGEHEIGHT.Click
        Dim frm As FilterImageHeightForm
        Dim lsv As ListView
        Dim item As ListViewItem
        frm = New FilterImageHeightForm
        frm.SizeList = Me.SizeList
        frm.CurrentBmp = Me.CurrentBmp
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                item = New ListViewItem("画像高さ")
                item.SubItems.Add(frm.Value)
                ' Same six-code mapping as width, under the type label 画像高さ, which is saved as
                ' TypeName height.
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                    Case "<"
                        item.SubItems.Add("より小さい")
                    Case "<="
                        item.SubItems.Add("以下")
                    Case ">="
                        item.SubItems.Add("以上")
                    Case ">"
                        item.SubItems.Add("より大きい")
                End Select
                lsv.Items.Add(item)
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select
    End Sub

    'Tag条件追加
    Private Sub cmdADDFILTER_TAG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_TAG.Click
        Dim frm As FilterTagForm
        Dim lsv As ListView
        Dim item As ListViewItem
        frm = New FilterTagForm
        ' isInput is set to True before ShowDialog, here and again in the edit branch for タグ rows.
        frm.isInput = True
        frm.TagList = Me.TagList
        frm.CurrentBmp = Me.CurrentBmp
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                item = New ListViewItem("タグ")
                item.SubItems.Add(frm.Value)
                ' Tag conditions map only = and <>, and are saved as TypeName tag.
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                End Select
                lsv.Items.Add(item)
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select
    End Sub

    '優先度条件追加
    Private Sub cmdADDFILTER_PRIORITY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_PRIORITY.Click
        Dim frm As FilterPriorityForm
        Dim lsv As ListView
        Dim item As ListViewItem
        ' Priority gets only CurrentBmp, with no list.
        frm = New FilterPriorityForm
        frm.CurrentBmp = Me.CurrentBmp
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                item = New ListViewItem("優先度")
                item.SubItems.Add(frm.Value)
                ' Priority uses the same six comparison codes and labels as width, height and tag
                ' count.
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                    Case "<"
                        item.SubItems.Add("より小さい")
                    Case "<="
                        item.SubItems.Add("以下")
                    Case ">="
                        item.SubItems.Add("以上")
                    Case ">"
                        item.SubItems.Add("より大きい")
                End Select
                lsv.Items.Add(item)
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select
    End Sub

    'タグ数条件追加
    Private Sub cmdADDFILTER_TAGCOUNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_TAGCOUNT.Click
        Dim frm As FilterTagCountForm
        Dim lsv As ListView
        Dim item As ListViewItem
        frm = New FilterTagCountForm
        frm.CurrentBmp = Me.CurrentBmp
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                ' The label タグ設定数 must match exactly the case in lsvJOKEN1_MouseClick and in
                ' WriteFilterCatalog, which saves it as TypeName tagcnt. A label spelled
                ' differently would open no dialog on click and would be saved with no type code.
                item = New ListViewItem("タグ設定数")
                item.SubItems.Add(frm.Value)
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                    Case "<"
                        item.SubItems.Add("より小さい")
                    Case "<="
                        item.SubItems.Add("以下")
                    Case ">="
                        item.SubItems.Add("以上")
                    Case ">"
                        item.SubItems.Add("より大きい")
                End Select
                lsv.Items.Add(item)
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select
    End Sub

    'メモ条件追加
    Private Sub cmdADDFILTER_MEMO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDFILTER_MEMO.Click
        Dim frm As FilterMemoForm
        Dim lsv As ListView
        Dim item As ListViewItem
        frm = New FilterMemoForm
        frm.CurrentBmp = Me.CurrentBmp
        frm.Value = ""
        frm.Mark = ""
        Select Case frm.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                Select Case tabJOKEN.SelectedIndex
                    Case 0
                        lsv = lsvJOKEN1
                End Select
                item = New ListViewItem("メモ")
                item.SubItems.Add(frm.Value)
                ' Memo uses the same five text codes and labels as file name, and is saved as
                ' TypeName memo.
                Select Case frm.Mark
                    Case "="
                        item.SubItems.Add("等しい")
                    Case "<>"
                        item.SubItems.Add("等しくない")
                    Case "L"
                        item.SubItems.Add("が頭に付く")
                    Case "M"
                        item.SubItems.Add("を含む")
                    Case "R"
                        item.SubItems.Add("が後ろに付く")
                End Select
                lsv.Items.Add(item)
            Case Windows.Forms.DialogResult.Cancel
            Case Windows.Forms.DialogResult.Abort
        End Select
    End Sub

    ''' <summary>
    ''' A click on a row reopens the child dialog for that row's type, seeded from the row, and
    ''' applies the result in place. OK rewrites the value and condition, Cancel leaves the row
    ''' alone, and Abort removes it. The type label in column 0 picks the dialog, and the condition
    ''' label is turned back into its Mark code before the dialog opens.
    ''' </summary>
    Private Sub lsvJOKEN1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvJOKEN1.MouseClick
        Dim item As ListViewItem
        item = lsvJOKEN1.GetItemAt(e.X, e.Y)
        ' GetItemAt returns Nothing when the click lands on empty space below the rows, and such
        ' clicks are ignored.
        If IsNothing(item) = True Then Exit Sub
        ' A row whose type label matches none of the cases falls through this Select, and no
        ' dialog opens.
        Select Case item.Text
            Case "ファイル名"
                Dim frm2 As New FilterFileNameForm
                frm2.Value = item.SubItems(1).Text
                ' Reverses the labels written by the add handlers; for example, a row showing を含む
                ' opens the dialog with Mark M.
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm2.Mark = "="
                    Case "等しくない"
                        frm2.Mark = "<>"
                    Case "が頭に付く"
                        frm2.Mark = "L"
                    Case "を含む"
                        frm2.Mark = "M"
                    Case "が後ろに付く"
                        frm2.Mark = "R"
                End Select
                Select Case frm2.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        ' Only the value and condition columns change. Column 0 is never
                        ' rewritten, so editing cannot change a row's type.
                        item.SubItems(1).Text = frm2.Value
                        Select Case frm2.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                            Case "L"
                                item.SubItems(2).Text = "が頭に付く"
                            Case "M"
                                item.SubItems(2).Text = "を含む"
                            Case "R"
                                item.SubItems(2).Text = "が後ろに付く"
                        End Select
                    ' Cancel leaves the row untouched. Abort, returned by the child dialog,
                    ' deletes the row from the grid only; the file changes when Execute saves.
                    Case System.Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
            Case "画像幅"
                ' Each edit builds a new dialog instance, so SizeList and CurrentBmp are passed
                ' again along with the row's value and Mark.
                Dim frm2 As New FilterImageWidthForm
                frm2.SizeList = Me.SizeList
                frm2.CurrentBmp = Me.CurrentBmp
                frm2.Value = item.SubItems(1).Text
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm2.Mark = "="
                    Case "等しくない"
                        frm2.Mark = "<>"
                    Case "より小さい"
                        frm2.Mark = "<"
                    Case "以下"
                        frm2.Mark = "<="
                    Case "以上"
                        frm2.Mark = ">="
                    Case "より大きい"
                        frm2.Mark = ">"
                End Select
                Select Case frm2.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        item.SubItems(1).Text = frm2.Value
                        Select Case frm2.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                            Case "<"
                                item.SubItems(2).Text = "より小さい"
                            Case "<="
                                item.SubItems(2).Text = "以下"
                            Case ">="
                                item.SubItems(2).Text = "以上"
                            Case ">"
                                item.SubItems(2).Text = "より大きい"
                        End Select
                    Case System.Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
            Case "画像高さ"
                Dim frm2 As New FilterImageHeightForm
                frm2.SizeList = Me.SizeList
                frm2.CurrentBmp = Me.CurrentBmp
                frm2.Value = item.SubItems(1).Text
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm2.Mark = "="
                    Case "等しくない"
                        frm2.Mark = "<>"
                    Case "より小さい"
                        frm2.Mark = "<"
                    Case "以下"
                        frm2.Mark = "<="
                    Case "以上"
                        frm2.Mark = ">="
                    Case "より大きい"
                        frm2.Mark = ">"
                End Select
                Select Case frm2.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        item.SubItems(1).Text = frm2.Value
                        Select Case frm2.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                            Case "<"
                                item.SubItems(2).Text = "より小さい"
                            Case "<="
                                item.SubItems(2).Text = "以下"
                            Case ">="
                                item.SubItems(2).Text = "以上"
                            Case ">"
                                item.SubItems(2).Text = "より大きい"
                        End Select
                    Case System.Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
            Case "拡張子"
                ' Extension rows get ExtList, and only = and <> are mapped in each direction.
                Dim frm2 As New FilterExtensionForm
                frm2.ExtList = Me.ExtList
                frm2.Value = item.SubItems(1).Text
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm2.Mark = "="
                    Case "等しくない"
                        frm2.Mark = "<>"
                End Select
                Select Case frm2.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        item.SubItems(1).Text = frm2.Value
                        Select Case frm2.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                        End Select
                    Case System.Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
            Case "タグ"
                ' Seeded like the tag add handler, with isInput True, TagList and CurrentBmp, and
                ' then with the row's value and Mark.
                Dim frm2 As New FilterTagForm
                frm2.isInput = True
                frm2.TagList = Me.TagList
                frm2.CurrentBmp = Me.CurrentBmp
                frm2.Value = item.SubItems(1).Text
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm2.Mark = "="
                    Case "等しくない"
                        frm2.Mark = "<>"
                End Select
                Select Case frm2.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        item.SubItems(1).Text = frm2.Value
                        Select Case frm2.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                        End Select
                    Case System.Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
            Case "優先度"
                ' Priority rows reopen FilterPriorityForm with CurrentBmp and the row's value,
                ' mapping the six comparison labels in both directions.
                Dim frm2 As New FilterPriorityForm
                frm2.CurrentBmp = Me.CurrentBmp
                frm2.Value = item.SubItems(1).Text
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm2.Mark = "="
                    Case "等しくない"
                        frm2.Mark = "<>"
                    Case "より小さい"
                        frm2.Mark = "<"
                    Case "以下"
                        frm2.Mark = "<="
                    Case "以上"
                        frm2.Mark = ">="
                    Case "より大きい"
                        frm2.Mark = ">"
                End Select
                Select Case frm2.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        item.SubItems(1).Text = frm2.Value
                        Select Case frm2.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                            Case "<"
                                item.SubItems(2).Text = "より小さい"
                            Case "<="
                                item.SubItems(2).Text = "以下"
                            Case ">="
                                item.SubItems(2).Text = "以上"
                            Case ">"
                                item.SubItems(2).Text = "より大きい"
                        End Select
                    Case System.Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
            Case "タグ設定数"
                ' Tag count rows reopen FilterTagCountForm with CurrentBmp and the same six-label
                ' mapping as priority.
                Dim frm2 As New FilterTagCountForm
                frm2.CurrentBmp = Me.CurrentBmp
                frm2.Value = item.SubItems(1).Text
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm2.Mark = "="
                    Case "等しくない"
                        frm2.Mark = "<>"
                    Case "より小さい"
                        frm2.Mark = "<"
                    Case "以下"
                        frm2.Mark = "<="
                    Case "以上"
                        frm2.Mark = ">="
                    Case "より大きい"
                        frm2.Mark = ">"
                End Select
                Select Case frm2.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        item.SubItems(1).Text = frm2.Value
                        Select Case frm2.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                            Case "<"
                                item.SubItems(2).Text = "より小さい"
                            Case "<="
                                item.SubItems(2).Text = "以下"
                            Case ">="
                                item.SubItems(2).Text = "以上"
                            Case ">"
                                item.SubItems(2).Text = "より大きい"
                        End Select
                    Case System.Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
            Case "メモ"
                ' Maps labels in both directions like the file name branch. Its result is checked
                ' only for OK and Abort, so any other result leaves the row as it was.
                Dim frm48 As New FilterMemoForm
                frm48.Value = item.SubItems(1).Text
                Select Case item.SubItems(2).Text
                    Case "等しい"
                        frm48.Mark = "="
                    Case "等しくない"
                        frm48.Mark = "<>"
                    Case "が頭に付く"
                        frm48.Mark = "L"
                    Case "を含む"
                        frm48.Mark = "M"
                    Case "が後ろに付く"
                        frm48.Mark = "R"
                End Select
                Select Case frm48.ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK
                        item.SubItems(1).Text = frm48.Value
                        Select Case frm48.Mark
                            Case "="
                                item.SubItems(2).Text = "等しい"
                            Case "<>"
                                item.SubItems(2).Text = "等しくない"
                            Case "L"
                                item.SubItems(2).Text = "が頭に付く"
                            Case "M"
                                item.SubItems(2).Text = "を含む"
                            Case "R"
                                item.SubItems(2).Text = "が後ろに付く"
                        End Select
                    Case Windows.Forms.DialogResult.Abort
                        '行を削除する
                        lsvJOKEN1.Items.Remove(item)
                End Select
        End Select
    End Sub

    '------------------------------------
    'フィルタリストの読み込み
    '------------------------------------
    Private Function LoadFilterCatalog() As Boolean
        ' Clears the grid, then refills it from the file. It returns True after a full read, and
        ' False when the file does not exist or anything throws. Because the grid is cleared
        ' first, a failed load can leave it empty or partly filled.
        Dim item As ListViewItem
        Dim path As String
        Try
            '初期化
            lsvJOKEN1.Items.Clear()

            ' For example, FilterPath C:\work with the default name gives C:\work/lastfilter.xif.
            ' A forward slash is always inserted, whatever FilterPath ends with.
            path = FilterPath & "/" & FilterFileName
            'ファイルが存在しない場合
            If System.IO.File.Exists(path) = False Then
                Return False
            End If

            '対象のカタログファイルを操作
            Dim ce As New CatalogEdit(path)
            ' Create runs before the XmlDocument is loaded, so whatever it does to the file is in
            ' place when Load reads it. WriteFilterCatalog uses the same order.
            ce.Create()
            'XMLにてリストを判別する
            Dim xml As New XmlDocument()
            ' Clearing the resolver keeps Load from fetching any external DTD or entity that the
            ' file names.
            xml.XmlResolver = Nothing
            xml.Load(path)
            'ノード取得
            For Each nodeItem As XmlNode In xml("root")
                If nodeItem.Name = "list1" Then
                    'フィルタリスト1の解析
                    For Each nodeItem2 As XmlNode In nodeItem.ChildNodes
                        ' Any child of list1 not named criteria, such as a comment, is skipped by
                        ' this test.
                        If nodeItem2.Name = "criteria" Then
                            ' The eight TypeName codes are name, width, height, ext, tag,
                            ' priority, tagcnt and memo, the same ones WriteFilterCatalog writes.
                            ' An unknown code adds no row. If TypeName, Value or Mark is missing,
                            ' GetNamedItem returns Nothing and reading its Value throws, which
                            ' ends the whole load through the Catch.
                            Select Case nodeItem2.Attributes.GetNamedItem("TypeName").Value
                                Case "name"
                                    item = New ListViewItem("ファイル名")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    ' For example, <criteria TypeName="name" Value="img"
                                    ' Mark="M"/> becomes the row ファイル名 / img / を含む.
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                        Case "L"
                                            item.SubItems.Add("が頭に付く")
                                        Case "M"
                                            item.SubItems.Add("を含む")
                                        Case "R"
                                            item.SubItems.Add("が後ろに付く")
                                    End Select
                                    ' Rows are appended in document order, so the order saved by
                                    ' WriteFilterCatalog is restored on the next load.
                                    lsvJOKEN1.Items.Add(item)
                                Case "width"
                                    item = New ListViewItem("画像幅")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                        Case "<"
                                            item.SubItems.Add("より小さい")
                                        Case "<="
                                            item.SubItems.Add("以下")
                                        Case ">="
                                            item.SubItems.Add("以上")
                                        Case ">"
                                            item.SubItems.Add("より大きい")
                                    End Select
                                    lsvJOKEN1.Items.Add(item)
                                Case "height"
                                    item = New ListViewItem("画像高さ")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                        Case "<"
                                            item.SubItems.Add("より小さい")
                                        Case "<="
                                            item.SubItems.Add("以下")
                                        Case ">="
                                            item.SubItems.Add("以上")
                                        Case ">"
                                            item.SubItems.Add("より大きい")
                                    End Select
                                    lsvJOKEN1.Items.Add(item)
                                Case "ext"
                                    item = New ListViewItem("拡張子")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    ' Only = and <> are mapped for ext. Any other Mark yields a
                                    ' row without a condition column.
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                    End Select
                                    lsvJOKEN1.Items.Add(item)
                                Case "tag"
                                    item = New ListViewItem("タグ")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                    End Select
                                    lsvJOKEN1.Items.Add(item)
                                Case "priority"
                                    item = New ListViewItem("優先度")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                        Case "<"
                                            item.SubItems.Add("より小さい")
                                        Case "<="
                                            item.SubItems.Add("以下")
                                        Case ">="
                                            item.SubItems.Add("以上")
                                        Case ">"
                                            item.SubItems.Add("より大きい")
                                    End Select
                                    lsvJOKEN1.Items.Add(item)
                                Case "tagcnt"
                                    item = New ListViewItem("タグ設定数")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                        Case "<"
                                            item.SubItems.Add("より小さい")
                                        Case "<="
                                            item.SubItems.Add("以下")
                                        Case ">="
                                            item.SubItems.Add("以上")
                                        Case ">"
                                            item.SubItems.Add("より大きい")
                                    End Select
                                    lsvJOKEN1.Items.Add(item)
                                Case "memo"
                                    item = New ListViewItem("メモ")
                                    item.SubItems.Add(nodeItem2.Attributes.GetNamedItem("Value").Value)
                                    Select Case nodeItem2.Attributes.GetNamedItem("Mark").Value
                                        Case "="
                                            item.SubItems.Add("等しい")
                                        Case "<>"
                                            item.SubItems.Add("等しくない")
                                        Case "L"
                                            item.SubItems.Add("が頭に付く")
                                        Case "M"
                                            item.SubItems.Add("を含む")
                                        Case "R"
                                            item.SubItems.Add("が後ろに付く")
                                    End Select
                                    lsvJOKEN1.Items.Add(item)
                            End Select
                        End If
                    Next
                End If
            Next
            xml = Nothing
            ' True means the file was read to the end, even if it held no criteria and the grid
            ' stays empty.
            Return True
        Catch ex As Exception
            ' Malformed XML, a missing root and a missing attribute all end here. Rows already
            ' added stay in the grid, and InitSet does not look at the result.
            Return False
        End Try
    End Function

    '------------------------------------
    'フィルタの書き込み
    '------------------------------------
    Private Function WriteFilterCatalog() As Boolean
        ' Rebuilds the whole content of root from the grid and saves it over the same file. It
        ' returns True on success and False if anything throws, including a failed Load or Save.
        Dim item As ListViewItem
        Try
            '対象のカタログファイルを操作
            Dim path As String = FilterPath + "/" + FilterFileName
            Dim ce As New CatalogEdit(path)
            ' Create runs before Load here as well. If the path still holds no parsable XML
            ' afterwards, Load throws and the method returns False.
            ce.Create()
            'XMLにてリストを判別する
            Dim xml As New XmlDocument()
            xml.XmlResolver = Nothing
            xml.Load(path)
            ' RemoveAll drops every child and attribute of root, so earlier content, including
            ' list2, list3 and unknown elements, is replaced rather than merged. If there is no
            ' root element, this line throws and the method returns False.
            xml("root").RemoveAll()
            ' list1 is filled in grid order, so row order in the file matches row order on screen.
            Dim listNode1 As XmlElement = xml.CreateElement("list1")
            '一覧をXMLに適応
            If lsvJOKEN1.Items.Count <> 0 Then
                For i = 0 To lsvJOKEN1.Items.Count - 1
                    item = lsvJOKEN1.Items(i)
                    ' Each row becomes one criteria element carrying TypeName, Value and Mark
                    ' attributes, all created new for that row.
                    Dim xml_criteria As XmlElement = xml.CreateElement("criteria")
                    Dim xml_attribute_Type As XmlAttribute = xml.CreateAttribute("TypeName")
                    Dim xml_attribute_Value As XmlAttribute = xml.CreateAttribute("Value")
                    Dim xml_attribute_Mark As XmlAttribute = xml.CreateAttribute("Mark")
                    ' This is the inverse of the table in LoadFilterCatalog: type labels map to
                    ' the eight TypeName codes, and condition labels map back to Mark codes. For
                    ' example, the row 優先度 / 3 / 以上 is written with TypeName priority, Value 3 and
                    ' Mark >=. The < in codes such as <> and <= is escaped by the XML writer and
                    ' unescaped again on load.
                    Select Case item.Text
                        Case "ファイル名"
                            xml_attribute_Type.Value = "name"
                            ' The value column is written exactly as shown, with no trimming or
                            ' checks. Numeric types such as width keep whatever text the child
                            ' dialog returned.
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                                Case "が頭に付く"
                                    xml_attribute_Mark.Value = "L"
                                Case "を含む"
                                    xml_attribute_Mark.Value = "M"
                                Case "が後ろに付く"
                                    xml_attribute_Mark.Value = "R"
                            End Select
                        Case "画像幅"
                            xml_attribute_Type.Value = "width"
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                                Case "より小さい"
                                    xml_attribute_Mark.Value = "<"
                                Case "以下"
                                    xml_attribute_Mark.Value = "<="
                                Case "以上"
                                    xml_attribute_Mark.Value = ">="
                                Case "より大きい"
                                    xml_attribute_Mark.Value = ">"
                            End Select
                        Case "画像高さ"
                            xml_attribute_Type.Value = "height"
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                                Case "より小さい"
                                    xml_attribute_Mark.Value = "<"
                                Case "以下"
                                    xml_attribute_Mark.Value = "<="
                                Case "以上"
                                    xml_attribute_Mark.Value = ">="
                                Case "より大きい"
                                    xml_attribute_Mark.Value = ">"
                            End Select
                        Case "拡張子"
                            xml_attribute_Type.Value = "ext"
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                            End Select
                        Case "タグ"
                            xml_attribute_Type.Value = "tag"
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                            End Select
                        Case "優先度"
                            xml_attribute_Type.Value = "priority"
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                                Case "より小さい"
                                    xml_attribute_Mark.Value = "<"
                                Case "以下"
                                    xml_attribute_Mark.Value = "<="
                                Case "以上"
                                    xml_attribute_Mark.Value = ">="
                                Case "より大きい"
                                    xml_attribute_Mark.Value = ">"
                            End Select
                        Case "タグ設定数"
                            xml_attribute_Type.Value = "tagcnt"
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                                Case "より小さい"
                                    xml_attribute_Mark.Value = "<"
                                Case "以下"
                                    xml_attribute_Mark.Value = "<="
                                Case "以上"
                                    xml_attribute_Mark.Value = ">="
                                Case "より大きい"
                                    xml_attribute_Mark.Value = ">"
                            End Select
                        Case "メモ"
                            xml_attribute_Type.Value = "memo"
                            xml_attribute_Value.Value = item.SubItems(1).Text
                            Select Case item.SubItems(2).Text
                                Case "等しい"
                                    xml_attribute_Mark.Value = "="
                                Case "等しくない"
                                    xml_attribute_Mark.Value = "<>"
                                Case "が頭に付く"
                                    xml_attribute_Mark.Value = "L"
                                Case "を含む"
                                    xml_attribute_Mark.Value = "M"
                                Case "が後ろに付く"
                                    xml_attribute_Mark.Value = "R"
                            End Select
                    End Select

                    ' Attributes are appended in TypeName, Value, Mark order. LoadFilterCatalog
                    ' looks them up by name, so their order does not affect loading.
                    xml_criteria.Attributes.Append(xml_attribute_Type)
                    xml_criteria.Attributes.Append(xml_attribute_Value)
                    xml_criteria.Attributes.Append(xml_attribute_Mark)
                    listNode1.AppendChild(xml_criteria)

                Next
            End If
            ' list2 and list3 are always written empty after list1; this form reads back only
            ' list1.
            Dim listNode2 As XmlElement = xml.CreateElement("list2")
            Dim listNode3 As XmlElement = xml.CreateElement("list3")
            xml("root").AppendChild(listNode1)
            xml("root").AppendChild(listNode2)
            xml("root").AppendChild(listNode3)
            ' Save writes the whole rebuilt document over the file at path.
            xml.Save(path)
            ' Reached only after Save has returned, so an OK result in cmdEXEC_Click means the
            ' file holds the grid as it was at this point.
            Return True
        Catch ex As Exception
            ' The caller cmdEXEC_Click then keeps the dialog open.
            Return False
        End Try
    End Function

End Class
