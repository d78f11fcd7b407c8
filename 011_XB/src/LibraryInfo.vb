''' <summary>
''' A dialog that checks a project's library for consistency and offers repairs. The caller sets the
''' five write-only paths before showing it. The info button counts albums two ways (album entries
''' in album.xif under the data folder, and subfolders of the library folder). It also counts files
''' through each album's catalog.xif and through csCore, and totals their size. When the album
''' counts disagree, a red message appears along with two repair buttons. Both repairs go through
''' LibraryReBuild and record in Rebuilded that project data may have changed.
''' </summary>
Public Class LibraryInfo

#Region " 変数宣言 "

    Private c_ProjectConfigPath As String
    Private c_ProjectDataFolder As String
    Private c_ProjectIndexFolder As String
    Private c_ProjectLibraryFolder As String
    Private c_ProjectThumbFolder As String

    ''' <summary>
    ''' Reset to False on load; set by either repair button and exposed read-only through Rebuilded.
    ''' </summary>
    Private c_Rebuilded As Boolean

#End Region

#Region " プロパティ "

    Public WriteOnly Property ProjectConfigPath() As String
        Set(ByVal value As String)
            c_ProjectConfigPath = value
        End Set
    End Property
    Public WriteOnly Property ProjectDataFolder() As String
        Set(ByVal value As String)
            c_ProjectDataFolder = value
        End Set
    End Property
    Public WriteOnly Property ProjectIndexFolder() As String
        Set(ByVal value As String)
            c_ProjectIndexFolder = value
        End Set
    End Property
    Public WriteOnly Property ProjectLibraryFolder() As String
        Set(ByVal value As String)
            c_ProjectLibraryFolder = value
        End Set
    End Property
    Public WriteOnly Property ProjectThumbFolder() As String
        Set(ByVal value As String)
            c_ProjectThumbFolder = value
        End Set
    End Property

    Public ReadOnly Property Rebuilded() As Boolean
        Get
            Return c_Rebuilded
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The repair buttons stay hidden until cmdGETINFO finds an album mismatch, and the count
    ''' labels show only the unit until then.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.cmdALBUMRELOAD.Visible = False
        Me.cmdLIBRARYREBUILD.Visible = False

        Me.lblALBUMCNT_1.Text = "個"
        Me.lblALBUMCNT_2.Text = "個"
        Me.lblFILECNT_1.Text = "個"
        Me.lblFILECNT_2.Text = "個"
        Me.lblFILESIZE.Text = ""
        Me.lblMSG.Text = ""

        Me.c_Rebuilded = False

    End Sub

    ''' <summary>
    ''' Each count is formatted with "#,##0", so 12345 albums shows as "12,345 個". The message text
    ''' is chosen from the two album labels alone.
    ''' </summary>
    Private Sub cmdGETINFO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGETINFO.Click
        'Desc : 各種情報を取得する

        Dim c_Margin As String = " "

        Me.Cursor = Cursors.WaitCursor

        'アルバム数の取得
        Me.lblALBUMCNT_1.Text = Format(GetAlbumCountByXif(c_ProjectDataFolder), "#,##0") & c_Margin & "個"
        Me.lblALBUMCNT_2.Text = Format(GetAlbumCountByFolder(c_ProjectLibraryFolder), "#,##0") & c_Margin & "個"
        Me.lblFILECNT_1.Text = Format(GetFileCountByCatalogForAll(c_ProjectLibraryFolder), "#,##0") & c_Margin & "個"
        Me.lblFILECNT_2.Text = Format(csCore.CoreModules.GetLibraryAllImageFileCount(Me.c_ProjectLibraryFolder), "#,##0") & c_Margin & "個"

        Me.lblFILESIZE.Text = ConvertFileSize(GetFileSizeByFolderForAll(c_ProjectLibraryFolder), c_Margin)

        Me.Cursor = Cursors.Default

        '正常なデータかチェックする
        If Me.lblALBUMCNT_1.Text = "-1" & c_Margin & "個" OrElse _
           Me.lblALBUMCNT_1.Text <> Me.lblALBUMCNT_2.Text Then

            ' This branch runs when album.xif is missing (its count is -1) or the album.xif count
            ' differs from the library subfolder count. File counts and size never affect it, so a
            ' -1 from a missing catalog.xif only shows in the label.
            Me.lblMSG.Text = "アルバム情報が不正です" & Chr(13) & Chr(10) & _
                             "「認識していないアルバムの読込」コマンドを実行し再度この画面を確認してください" & Chr(13) & Chr(10) & _
                             "それでも改善しない場合は「ライブラリの再構築」を実行してください"
            Me.lblMSG.ForeColor = Color.Red
            Me.cmdALBUMRELOAD.Visible = True
            Me.cmdLIBRARYREBUILD.Visible = True

        Else

            Me.lblMSG.Text = "ライブラリは正常です" & Chr(13) & Chr(10) & _
                             "すべてのファイルを認識しています"
            Me.lblMSG.ForeColor = Color.Blue
            Me.cmdALBUMRELOAD.Visible = False
            Me.cmdLIBRARYREBUILD.Visible = False

        End If

    End Sub

#Region " アルバム数とファイル数の取得関数  "

    ''' <summary>
    ''' Returns -1 when album.xif does not exist. Otherwise it counts only the direct children of
    ''' the root element named "album".
    ''' </summary>
    Private Function GetAlbumCountByXif(ByVal DataFolder As String) As Integer
        'Desc : Data\album.xifから算出

        Dim Node As System.Xml.XmlNode
        Dim AlbumCount As Integer
        Dim c_Path As String

        c_Path = DataFolder & "/album.xif"
        If System.IO.File.Exists(c_Path) = False Then Return -1

        Dim xDocument As New System.Xml.XmlDocument
        ' With no resolver, the XmlDocument does not fetch external DTDs or entities referenced by
        ' the file.
        xDocument.XmlResolver = Nothing
        xDocument.Load(c_Path)

        AlbumCount = 0
        For Each Node In xDocument.Item("root")
            If Node.Name = "album" Then AlbumCount += 1
        Next

        Return AlbumCount

    End Function
    ''' <summary>
    ''' Only immediate subdirectories are counted, each treated as one album.
    ''' </summary>
    Private Function GetAlbumCountByFolder(ByVal FolderPath As String) As Integer
        'Desc : Libraryのフォルダ数から算出

        Return System.IO.Directory.GetDirectories(FolderPath).Count

    End Function

    ''' <summary>
    ''' A single album folder without catalog.xif makes the whole result -1 rather than a partial
    ''' sum.
    ''' </summary>
    Private Function GetFileCountByCatalogForAll(ByVal FolderPath As String) As Integer
        Dim cnt As Integer = 0

        For Each obj As String In System.IO.Directory.GetDirectories(FolderPath)
            Dim rval As Integer = GetFileCountByCatalog(obj)
            If rval = -1 Then Return -1

            cnt += rval
        Next

        Return cnt
    End Function

    Private Function GetFileCountByCatalog(ByVal FolderPath As String) As Integer
        'Desc : catalog.xifから算出

        Dim Node As System.Xml.XmlNode
        Dim FileCount As Integer
        Dim c_Path As String

        c_Path = FolderPath & "/catalog.xif"
        If System.IO.File.Exists(c_Path) = False Then Return -1

        Dim xDocument As New System.Xml.XmlDocument
        xDocument.XmlResolver = Nothing
        xDocument.Load(c_Path)

        FileCount = 0
        ' GetElementsByTagName matches "file" elements at any depth under root, not just direct
        ' children.
        For Each Node In xDocument.Item("root").GetElementsByTagName("file")
            FileCount += 1

        Next

        Return FileCount

    End Function

#End Region

#Region " サイズ関数  "

    ''' <summary>
    ''' Each step divides by 1024 and rounds half-up to one decimal. For example, 1,500,000 bytes
    ''' becomes 1464.8 KB, and that rounded value then becomes 1.4 MB, giving "1.4 MB" with a space
    ''' margin. Values below 1024 stay in bytes, and GB is the largest unit.
    ''' </summary>
    Private Function ConvertFileSize(ByVal FileSize As Long, Optional ByVal Margin As String = "") As String

        Dim sz As Decimal = FileSize
        Dim dst As String = "B"

        If sz >= 1024 Then
            sz = Fix(System.Convert.ToDouble(sz / 1024 * 10) + 0.5) / 10
            dst = "KB"
        End If
        If sz >= 1024 Then
            sz = Fix(System.Convert.ToDouble(sz / 1024 * 10) + 0.5) / 10
            dst = "MB"
        End If
        If sz >= 1024 Then
            sz = Fix(System.Convert.ToDouble(sz / 1024 * 10) + 0.5) / 10
            dst = "GB"
        End If
        Return sz & Margin & dst
    End Function
    ''' <summary>
    ''' Only files directly inside each album subfolder are summed. Files in the library root itself
    ''' are left out.
    ''' </summary>
    Private Function GetFileSizeByFolderForAll(ByVal FolderPath As String) As Long
        Dim sz As Long = 0

        For Each obj As String In System.IO.Directory.GetDirectories(FolderPath)
            sz += GetFileSizeByFolder(obj)
        Next

        Return sz

    End Function
    Private Function GetFileSizeByFolder(ByVal FolderPath As String) As Long
        Dim sz As Long = 0

        Dim dirinfo As New System.IO.DirectoryInfo(FolderPath)

        For Each finfo As System.IO.FileInfo In dirinfo.GetFiles
            ' catalog.xif is skipped, so the total covers album content only.
            If finfo.Name = "catalog.xif" Then Continue For

            sz += finfo.Length
        Next

        Return sz

    End Function

#End Region

    ''' <summary>
    ''' Passes all five paths to the rebuild dialog. Rebuilded is read before Dispose, while the
    ''' dialog object still holds it.
    ''' </summary>
    Private Sub cmdLIBRARYREBUILD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLIBRARYREBUILD.Click

        Dim f As New LibraryReBuild
        f.ProjectConfigPath = Me.c_ProjectConfigPath
        f.ProjectDataFolder = Me.c_ProjectDataFolder
        f.ProjectIndexFolder = Me.c_ProjectIndexFolder
        f.ProjectLibraryFolder = Me.c_ProjectLibraryFolder
        f.ProjectThumbFolder = Me.c_ProjectThumbFolder
        f.ShowDialog()

        Me.c_Rebuilded = f.Rebuilded
        f.Dispose()

    End Sub

    Private Sub cmdALBUMRELOAD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdALBUMRELOAD.Click
        'Desc : 認識されていないアルバムをアルバム一覧に登録する(ライブラリ再構築の一工程)

        Dim lstAlbum As List(Of csCore.AlbumInfo)
        ' The rebuild form is never shown here. It is used only for RegisterUnknownAlbums, which
        ' needs just the library folder.
        Dim f As New LibraryReBuild
        f.ProjectLibraryFolder = Me.c_ProjectLibraryFolder

        ' The order matters: the list loaded from the data folder is updated by
        ' RegisterUnknownAlbums and then written back to the same folder.
        csCore.ProjectEdit.LoadAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)
        f.RegisterUnknownAlbums(lstAlbum)
        csCore.ProjectEdit.WriteAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)

        ' album.xif has changed, so the main window reloads the project as after a rebuild.
        Me.c_Rebuilded = True

    End Sub

End Class
