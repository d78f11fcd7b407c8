' Audits a set of albums by comparing each album's recorded image count with the number of files
' actually in its folder under LibraryPath. The caller must set AlbumList and LibraryPath before
' the form loads, because Form_Load reads AlbumList.Count straight away. Form_Load counts files
' for every named album behind a progress splash and stores the result in LibraryFileCount.
' InitForm and AddAlbums then build the list view from those stored counts. The checkbox rebuilds
' the list without recounting, a click on the last column opens the album folder, and custom
' drawing shades mismatched rows.
Imports System.Windows.Forms
Imports csCore
Imports csCore.Forms
Imports System.IO
Imports csCore.csCoreModulesFile

Public Class AlbumCheckForm

#Region "インスタンス変数"
    ''' <summary>
    ''' アルバムリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private c_AlbumList As List(Of AlbumInfo)

    ''' <summary>
    ''' ライブラリパス
    ''' </summary>
    ''' <remarks></remarks>
    Private c_LibraryPath As String

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' アルバムリスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AlbumList() As List(Of AlbumInfo)
        Get
            Return c_AlbumList
        End Get
        Set(ByVal value As List(Of AlbumInfo))
            c_AlbumList = value
        End Set
    End Property

    ''' <summary>
    ''' ライブラリディレクトリ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LibraryPath() As String
        Get
            Return c_LibraryPath
        End Get
        Set(ByVal value As String)
            c_LibraryPath = value
        End Set
    End Property
#End Region

#Region "内部処理"

    ''' <summary>
    ''' フォームの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()

        chkDISP_ERR_ONLY.Checked = False

        AddAlbums()

    End Sub

    ''' <summary>
    ''' アルバムの追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddAlbums()

        Dim lvi As ListViewItem
        Dim cnt As Integer = 0
        Dim all As Integer = 0

        '件数をゼロクリア
        Dim itmc As Integer = 0
        Dim itml As Integer = 0

        ' Clear removes the columns as well as the rows, so the columns are added again each time
        ' and AddAlbums can be rerun safely when the filter changes.
        lsvAlbum.Clear()

        lsvAlbum.Columns.Add("アルバム名", 278, HorizontalAlignment.Left)
        lsvAlbum.Columns.Add("ID", 120, HorizontalAlignment.Left)
        lsvAlbum.Columns.Add("画像枚数", 70, HorizontalAlignment.Center)
        lsvAlbum.Columns.Add("実枚数", 70, HorizontalAlignment.Center)
        lsvAlbum.Columns.Add("成否", 70, HorizontalAlignment.Center)
        lsvAlbum.Columns.Add("(エクスプローラ)", 70, HorizontalAlignment.Center)

        ' all and itml cover every named album, while cnt and itmc cover only the rows shown. For
        ' example, four named albums with one mismatch and the filter on give an album total of 1
        ' / 4.
        If (AlbumList.Count <> 0) Then
            For i As Integer = 0 To AlbumList.Count - 1
                Dim al As AlbumInfo = AlbumList(i)
                ' Entries with an empty AlbumName are skipped completely and left out of both
                ' totals.
                If (Len(al.AlbumName) = 0) Then
                    ' 何もしない
                Else
                    all = all + 1
                    itml = itml + al.Count
                    ' With the checkbox off every named album is listed; with it on only albums
                    ' whose recorded Count differs from the counted LibraryFileCount are listed.
                    If (chkDISP_ERR_ONLY.Checked = False) OrElse (chkDISP_ERR_ONLY.Checked = True AndAlso al.Count <> al.LibraryFileCount) Then

                        lvi = New ListViewItem(al.AlbumName)
                        ' The Tag keeps the index into AlbumList because filtered rows no longer
                        ' match list positions: row 0 may carry Tag 2. The click handler depends
                        ' on this value.
                        lvi.Tag = i
                        lvi.SubItems.Add(al.DirectoryName)
                        lvi.SubItems.Add(Format(al.Count, "#,##0"))
                        lvi.SubItems.Add(Format(al.LibraryFileCount, "#,##0"))
                        ' The ○ or × text in column 4 is also what DrawSubItem reads to colour
                        ' mismatched rows, so the column order matters.
                        If (al.Count = al.LibraryFileCount) Then
                            lvi.SubItems.Add("○")
                        Else
                            lvi.SubItems.Add("×")
                        End If
                        lvi.SubItems.Add("表示")

                        lsvAlbum.Items.Add(lvi)

                        '件数の集計
                        cnt = cnt + 1
                        itmc = itmc + al.Count
                    End If
                End If
            Next
        End If
        ' File totals add up the recorded counts of the listed rows and of all albums.
        Me.Text = "アルバムの監査　　(アルバム数: " & Format(cnt, "#,##0") & " / " & Format(all, "#,##0") & " )　　(ファイル数: " & Format(itmc, "#,##0") & " / " & Format(itml, "#,##0") & " )"

    End Sub

#End Region

#Region "フォームイベント"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' An empty list skips counting, but InitForm still runs and shows empty columns with zero
        ' totals.
        If (AlbumList.Count <> 0) Then
            Dim spinfo As New SplashForm

            'ロードが終わるまで自身は使用禁止
            Me.Enabled = False

            spinfo = New SplashForm
            spinfo.prgValue = 0
            spinfo.prgMaximum = AlbumList.Count
            spinfo.Show(Me)

            For i As Integer = 0 To AlbumList.Count - 1

                Dim al As AlbumInfo = AlbumList(i)

                If (Len(al.AlbumName) = 0) Then
                    ' 何もしない
                Else

                    ' メッセージ表示
                    System.Windows.Forms.Application.DoEvents()
                    ' The step happens before prgValue is read, so the title shows 1-based
                    ' progress. Skipped empty-named entries do not step, so the bar can stop short
                    ' of prgMaximum.
                    spinfo.PerformStep()
                    spinfo.Text = "アルバム情報読込中( " & spinfo.prgValue & " / " & AlbumList.Count & " )"
                    spinfo.Msg = "読込中【" & al.AlbumName & "】"

                    Dim si As AlbumInfo
                    Dim cnt As Integer

                    si = AlbumList(i)

                    cnt = 0
                    ' If the folder is missing, the count stays 0. The album then shows × unless
                    ' its recorded count is also 0.
                    If (IO.Directory.Exists(LibraryPath & "/" & al.DirectoryName)) Then

                        ' Only files directly in the folder are counted, not subfolders, and only
                        ' paths that CheckFile accepts.
                        For Each pthName As String In IO.Directory.GetFiles(LibraryPath & "/" & al.DirectoryName)

                            '通常ファイルかどうか調べる
                            If CheckFile(pthName) = False Then
                            Else
                                '通常ファイル
                                cnt = cnt + 1
                            End If
                        Next
                    End If

                    '枚数を書き込みます 
                    si.LibraryFileCount = cnt
                    ' The changed entry is written back into the list, so the count is kept
                    ' whether AlbumInfo is a value or a reference type.
                    AlbumList(i) = si

                End If
            Next

            '終了
            spinfo.Close()
            spinfo.Dispose()
            spinfo = Nothing

            'ロード完了
            Me.Enabled = True

        End If

        'フォームの初期化
        Call InitForm()

    End Sub

#End Region

#Region "コントロールイベント"

    '閉じるボタン押下
    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click


        'フォームを閉じる
        Me.Close()

    End Sub

    Private Sub lsvAlbum_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvAlbum.MouseClick

        Dim lvi As ListViewItem
        Dim lvs As ListViewItem.ListViewSubItem


        lvi = lsvAlbum.GetItemAt(e.X, e.Y)
        If (IsNothing(lvi) = True) Then
            Exit Sub
        End If

        ' The click must land on a sub-item. Its index picks the action, and only index 5, the
        ' explorer column, does anything.
        lvs = lvi.GetSubItemAt(e.X, e.Y)
        If (IsNothing(lvs) = True) Then
            Exit Sub
        End If

        Dim sitem As Integer = lvi.SubItems.IndexOf(lvs)
        Select Case sitem
            Case 5
                ' The folder path is wrapped in double quotes so that spaces in LibraryPath or
                ' DirectoryName survive the explorer command line.
                Shell("explorer.exe " & Chr(34) & LibraryPath & "/" & AlbumList(CType(lvi.Tag, Integer)).DirectoryName & Chr(34), AppWinStyle.NormalFocus)

        End Select

    End Sub

    Private Sub csListView_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles lsvAlbum.DrawSubItem

        ' When CustomDraw is off, the default rendering is used and none of the colouring below
        ' applies.
        If (lsvAlbum.CustomDraw = False) Then  '標準ドロー
            e.DrawDefault = True
        Else
            '標準カスタムドロー
            '行の背景色描画
            If (e.Item.Selected) Then
                e.Graphics.FillRectangle(Brushes.LightBlue, e.Bounds)
            Else
                ' Mismatched rows are orange, and the remaining odd-numbered rows get alternating
                ' pink shading. Selection colour takes priority over both.
                If (lsvAlbum.Items(e.ItemIndex).SubItems(4).Text = "×") Then
                    e.Graphics.FillRectangle(Brushes.Orange, e.Bounds)
                ElseIf (e.ItemIndex Mod 2 > 0) Then
                    e.Graphics.FillRectangle(Brushes.LightPink, e.Bounds)
                End If
            End If

            '行の描画
            Select Case lsvAlbum.Columns(e.Header.Index).TextAlign
                Case HorizontalAlignment.Left
                    e.DrawText(TextFormatFlags.Left)

                Case HorizontalAlignment.Center
                    e.DrawText()

                Case HorizontalAlignment.Right
                    e.DrawText(TextFormatFlags.Right)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' The filter reruns only AddAlbums, so the file counts from load are reused and the folders
    ''' are not scanned again.
    ''' </summary>
    Private Sub chkDISP_ERR_ONLY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDISP_ERR_ONLY.Click
        Call AddAlbums()
    End Sub
#End Region

End Class
