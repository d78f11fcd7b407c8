' A dialog for editing an ordered list of sort keys, each with an ascending or descending
' direction, stored as an XML file at SettingPath + "/" + SortFileName. On load, the file's sort
' elements are turned into rows of lsvORDLST. Double-clicking a row of lsvFLDLST appends it, and
' double-clicking an lsvORDLST row either removes it or flips its direction. OK rewrites the file
' from the rows and closes with DialogResult.OK, while Cancel closes without writing. Both
' properties must be set before the form loads, and the label-to-value mappings in
' LoadSortInfoFile and WriteSortInfoFile must stay in step, because the Japanese labels are the
' only link between the rows and the XML values.
Imports csCore

Public Class SortManagerForm
    Inherits csCore.Forms.csDialogBaseForm

    Private c_SettingPath As String
    Public Property SettingPath() As String
        Get
            Return c_SettingPath
        End Get
        Set(ByVal Value As String)
            c_SettingPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Joined to SettingPath with a "/" separator by both file methods; read and write always
    ''' target the same path.
    ''' </summary>
    Private c_SortFileName As String
    Public Property SortFileName() As String
        Get
            Return c_SortFileName
        End Get
        Set(ByVal Value As String)
            c_SortFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' The Boolean from LoadSortInfoFile is ignored. A missing file leaves the list empty, and a
    ''' failure partway through the XML keeps the rows already added before the exception.
    ''' </summary>
    Private Sub InitSet()

        '■並び順をクリア
        lsvORDLST.Items.Clear()

        '■並び順を読み込み
        LoadSortInfoFile()

        '■初期フォーカス
        cmdEXEC.Select()

    End Sub
    ''' <summary>
    ''' An empty list is refused, so the file is never saved without sort elements. If writing
    ''' fails, WriteSortInfoFile has already shown its own message and the dialog stays open for
    ''' another try.
    ''' </summary>
    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click

        '■エラーチェック
        If lsvORDLST.Items.Count = 0 Then MsgBox("並び順を指定してください") : Exit Sub

        '■書き込み
        If WriteSortInfoFile() = False Then Exit Sub

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitSet()

    End Sub
    ''' <summary>
    ''' Appends the clicked lsvFLDLST row to the order list unless a row with the same text is
    ''' already there. Matching is by display text, so each sort key can appear at most once.
    ''' </summary>
    Private Sub lsvFLDLST_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvFLDLST.MouseDoubleClick

        Dim lvo_Item As ListViewItem = lsvFLDLST.GetItemAt(e.X, e.Y)
        If IsNothing(lvo_Item) Then Return

        '■すでに項目にあるかを検索
        Dim ln_SameFFlg As Boolean = False
        If lsvORDLST.Items.Count <> 0 Then
            For ln_cnt As Integer = 0 To lsvORDLST.Items.Count - 1 Step 1
                If lsvORDLST.Items(ln_cnt).Text = lvo_Item.Text Then
                    ln_SameFFlg = True
                    Exit For
                End If
            Next
        End If
        If ln_SameFFlg = True Then Return

        '■新しい項目を追加
        Dim lvo_SortItem As New ListViewItem(lvo_Item.Text)
        ' Every new row starts as "昇順" (ascending). This second column must exist, because
        ' WriteSortInfoFile reads SubItems(1) of every row.
        lvo_SortItem.SubItems.Add("昇順")
        lsvORDLST.Items.Add(lvo_SortItem)
    End Sub
    ''' <summary>
    ''' Works per column: a hit on column 0 deletes the row, and a hit on any other sub-item toggles
    ''' its text. Clicks outside a row or sub-item do nothing.
    ''' </summary>
    Private Sub lsvORDLST_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvORDLST.MouseDoubleClick
        Dim lvo_Item As ListViewItem = lsvORDLST.GetItemAt(e.X, e.Y)
        If IsNothing(lvo_Item) Then Return

        Dim lvo_SubItem As ListViewItem.ListViewSubItem = lvo_Item.GetSubItemAt(e.X, e.Y)
        If IsNothing(lvo_SubItem) Then Return

        'サブインデックスを取得
        Dim ln_subIndedx As Integer = lvo_Item.SubItems.IndexOf(lvo_SubItem)

        'サブインデックスに応じてアクション
        'ln_subIndedx = 1  昇順<->降順
        'ln_subIndedx = 0  項目の削除
        If ln_subIndedx = 0 Then
            lsvORDLST.Items.Remove(lvo_Item)
            Exit Sub
        End If
        ' Any text other than "昇順" becomes "昇順", so an unexpected value is reset to ascending on
        ' the first toggle.
        If lvo_SubItem.Text = "昇順" Then
            lvo_SubItem.Text = "降順"
        Else
            lvo_SubItem.Text = "昇順"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the order list from the file's "sort" elements, keeping the order of the elements.
    ''' It returns False when the file does not exist or when any step throws.
    ''' </summary>
    Private Function LoadSortInfoFile() As Boolean

        Try
            'リストのクリア
            lsvORDLST.Items.Clear()

            'ファイル有無チェック
            Dim ls_FileName As String = SettingPath + "/" + SortFileName
            If System.IO.File.Exists(ls_FileName) = False Then Return False

            '■単一カタログの開始
            Dim lo_CatalogEdit As New CatalogEdit(ls_FileName)
            ' Called before the XML is loaded here and in WriteSortInfoFile, so both paths prepare
            ' the file the same way.
            lo_CatalogEdit.Create()

            'xmlロード
            Dim lo_xml As New System.Xml.XmlDocument
            lo_xml.Load(ls_FileName)

            'ソート要素を展開
            For Each lo_Node As System.Xml.XmlNode In lo_xml("root")

                'ルートノードの検索
                If lo_Node.Name = "sort" Then
                    'ソートタイプの判別
                    Dim ls_SortType As String = lo_Node.Attributes.GetNamedItem("SortType").Value
                    Dim lvo_Item As ListViewItem
                    If ls_SortType = "album" Then
                        lvo_Item = New ListViewItem("アルバム名")
                    ElseIf ls_SortType = "albumid" Then
                        lvo_Item = New ListViewItem("アルバムID")
                    ElseIf ls_SortType = "priority" Then
                        lvo_Item = New ListViewItem("優先度")
                    ElseIf ls_SortType = "name" Then
                        lvo_Item = New ListViewItem("ファイル名")
                    ElseIf ls_SortType = "ext" Then
                        lvo_Item = New ListViewItem("拡張子")
                    ElseIf ls_SortType = "filesize" Then
                        lvo_Item = New ListViewItem("ファイルサイズ")
                    ElseIf ls_SortType = "width" Then
                        lvo_Item = New ListViewItem("画像幅")
                    ElseIf ls_SortType = "height" Then
                        lvo_Item = New ListViewItem("画像高さ")
                    ElseIf ls_SortType = "hash" Then
                        lvo_Item = New ListViewItem("ハッシュ")
                    ElseIf ls_SortType = "tag" Then
                        lvo_Item = New ListViewItem("タグ")
                    ElseIf ls_SortType = "tagcnt" Then
                        lvo_Item = New ListViewItem("タグ設定数")
                    ElseIf ls_SortType = "keyword" Then
                        lvo_Item = New ListViewItem("キーワード")
                    ElseIf ls_SortType = "memo" Then
                        lvo_Item = New ListViewItem("メモ")
                    ElseIf ls_SortType = "random" Then
                        lvo_Item = New ListViewItem("ランダム")
                    ElseIf ls_SortType = "key" Then
                        lvo_Item = New ListViewItem("システムキー")
                    End If

                    '昇順／降順指定を取得
                    Dim ls_Asc As String = lo_Node.Attributes.GetNamedItem("Asc").Value
                    ' Only the exact string "true" means ascending. For example, "True" or "1"
                    ' loads as "降順" (descending).
                    If ls_Asc = "true" Then
                        lvo_Item.SubItems.Add("昇順")
                    Else
                        lvo_Item.SubItems.Add("降順")
                    End If

                    lsvORDLST.Items.Add(lvo_Item)

                End If
            Next

            lo_xml = Nothing

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Loads the existing document, empties its root, and writes one "sort" element per row in list
    ''' order, so the top row is the first sort key. Then it saves over the same file.
    ''' </summary>
    Private Function WriteSortInfoFile() As Boolean

        Try
            'ファイル指定
            Dim ls_FileName As String = SettingPath + "/" + SortFileName

            '■単一カタログの開始
            Dim lo_CatalogEdit As New CatalogEdit(ls_FileName)
            lo_CatalogEdit.Create()

            'xmlロード
            Dim lo_xml As New System.Xml.XmlDocument
            lo_xml.Load(ls_FileName)

            '■一旦全部消す
            lo_xml("root").RemoveAll()

            '■項目を全部書く
            If lsvORDLST.Items.Count <> 0 Then

                For ln_cnt As Integer = 0 To lsvORDLST.Items.Count - 1 Step 1

                    'リストビュー取得
                    Dim lvo_Item As ListViewItem = lsvORDLST.Items(ln_cnt)

                    'ノード要素の追加
                    Dim lo_Node As System.Xml.XmlElement = lo_xml.CreateElement("sort")
                    Dim lo_Attr1 As System.Xml.XmlAttribute = lo_xml.CreateAttribute("SortType")
                    Dim lo_Attr2 As System.Xml.XmlAttribute = lo_xml.CreateAttribute("Asc")
                    ' This is the reverse of the mapping in LoadSortInfoFile. For example, the
                    ' label "画像幅" is written as SortType "width" and is read back as "画像幅".
                    Select Case lvo_Item.Text
                        Case "アルバム名" : lo_Attr1.Value = "album"
                        Case "アルバムID" : lo_Attr1.Value = "albumid"
                        Case "優先度" : lo_Attr1.Value = "priority"
                        Case "ファイル名" : lo_Attr1.Value = "name"
                        Case "拡張子" : lo_Attr1.Value = "ext"
                        Case "ファイルサイズ" : lo_Attr1.Value = "filesize"
                        Case "画像幅" : lo_Attr1.Value = "width"
                        Case "画像高さ" : lo_Attr1.Value = "height"
                        Case "ハッシュ" : lo_Attr1.Value = "hash"
                        Case "タグ" : lo_Attr1.Value = "tag"
                        Case "タグ設定数" : lo_Attr1.Value = "tagcnt"
                        Case "キーワード" : lo_Attr1.Value = "keyword"
                        Case "メモ" : lo_Attr1.Value = "memo"
                        Case "ランダム" : lo_Attr1.Value = "random"
                        Case "システムキー" : lo_Attr1.Value = "key"
                    End Select

                    ' Anything other than "昇順" is written as "false". The load step then shows it
                    ' as "降順", so the round trip is preserved.
                    If lvo_Item.SubItems(1).Text = "昇順" Then
                        lo_Attr2.Value = "true"
                    Else
                        lo_Attr2.Value = "false"
                    End If
                    lo_Node.Attributes.Append(lo_Attr1)
                    lo_Node.Attributes.Append(lo_Attr2)

                    lo_xml("root").AppendChild(lo_Node)

                Next
            End If

            '保存
            lo_xml.Save(ls_FileName)

            Return True
        Catch ex As Exception
            ' The caller keeps the dialog open when this returns False, so the user sees the
            ' exception text and can cancel or retry.
            MsgBox("並び順の保存に失敗しました" & vbCrLf & ex.Message)
            Return False
        End Try

    End Function

End Class
