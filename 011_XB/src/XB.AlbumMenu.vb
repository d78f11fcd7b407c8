' Handles the album context menu of the main XB form. Each handler takes the clicked album from
' dsCurrentBmp, at the index held in ctmALBUM.Tag, and works on that album's folder under
' CurrentProjectLibraryFolder. Opening searches files by album id and launches an external
' program, while renaming and hiding change the in-memory AlbumList and dsCurrentBmp entries, then
' call SaveState and repaint pnlVIEWBOARD. Thumbnail update rebuilds JPEG thumbnails from the
' album's image files. The two system-key updates rewrite the Key attribute of each file node in
' the album's catalog.xif from five sampled pixels, showing a SplashForm progress window and
' calling Application.DoEvents between files.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Xml
Imports System.Runtime.InteropServices
Imports csCore
Imports csCore.Const
Imports csCore.Forms
Imports csView
Imports csCore.CatalogModules
Imports System.Drawing.Drawing2D

Partial Public Class XB
    Inherits csXBForm


    ''' <summary>
    ''' Opens the album's files in the program configured as "Open App 2 Path", but only when the
    ''' album folder has a catalog.xif; otherwise a message box is shown and nothing is searched.
    ''' </summary>
    Private Sub tsmALBUM_OPEN_APP_Click(sender As Object, e As EventArgs) Handles tsmALBUM_OPEN_APP.Click
        Dim AlbumID As String
        Dim sCatalogFile As String
        Dim struct() As dsMACriteria
        Dim fc As csFileInfo()

        ' ctmALBUM.Tag is used as the index of the clicked item in dsCurrentBmp, so it must hold a
        ' valid index before any of these handlers run.
        AlbumID = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumId
        sCatalogFile = CurrentProjectLibraryFolder & "/" & AlbumID & "/catalog.xif"

        If File.Exists(sCatalogFile) = True Then
            Cursor = Cursors.WaitCursor
            ' A single criterion albumid = AlbumID is built, so the search returns the files of
            ' this album only; a Nothing result skips the launch.
            ReDim struct(0)
            struct(0).TypeName = "albumid"
            struct(0).Value = AlbumID
            struct(0).Mark = "="
            fc = GetSearchFileInfo(xbFindType.None, struct, True)
            If Not IsNothing(fc) Then
                OpenPictureProgramViewForFileInfo(CatalogModules.ReadConfig(CurrentProjectPath, "Open App 2 Path"), fc)
            End If
            Cursor = Cursors.Default
        Else
            MsgBox("カタログファイルが見つかりません")
        End If

    End Sub


    ''' <summary>
    ''' Asks for a new name with the CreateAlbum dialog in mode "2", prefilled with the current
    ''' name; cancelling leaves everything unchanged.
    ''' </summary>
    Private Sub tsmALBUM_RENAME_Click(sender As Object, e As EventArgs) Handles tsmALBUM_RENAME.Click

        Dim AlbumID As String
        Dim f As New CreateAlbum()
        Dim alb As AlbumInfo

        AlbumID = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumId
        f.SyoriFlg = "2"
        f.AlbumName = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumName
        If f.ShowDialog() <> DialogResult.OK Then Exit Sub

        Cursor = Cursors.WaitCursor
        Processing = True
        ' The entry is copied to a local, changed and stored back, so the new name reaches the
        ' list even when AlbumInfo is a value type; only the first entry whose DirectoryName
        ' equals the album id is renamed.
        For i As Integer = 0 To AlbumList.Count - 1
            If AlbumList(i).DirectoryName = AlbumID Then
                alb = AlbumList(i)
                alb.AlbumName = f.AlbumName
                AlbumList(i) = alb
                Exit For
            End If
        Next

        ' Stops at the first item of this album, so only that one item's AlbumName and displayed
        ' Text take the new name.
        For i As Integer = 0 To dsCurrentBmp.Count - 1
            If dsCurrentBmp(i).FileInfo.AlbumId = AlbumID Then
                dsCurrentBmp(i).FileInfo.AlbumName = f.AlbumName
                dsCurrentBmp(i).Text = f.AlbumName
                Exit For
            End If
        Next

        ' SaveState is called with the album find type after both lists are updated, and the
        ' refresh repaints the board with the new text.
        Call Me.SaveState(xbFindType.Album, Nothing)
        pnlVIEWBOARD.Refresh()
        Cursor = Cursors.Default
        Processing = False
    End Sub


    ''' <summary>
    ''' Hides the clicked album: marks it LibraryVisible = False in AlbumList, makes its item the
    ''' only selection, and passes that selection to DeleteSelectedItemDim.
    ''' </summary>
    Private Sub tsmALBUM_HIDE_Click(sender As Object, e As EventArgs) Handles tsmALBUM_HIDE.Click

        Dim AlbumID As String
        Dim i As Integer
        Dim idx As Integer
        Dim alb As AlbumInfo

        ' Both lists must be non-empty, since dsCurrentBmp is indexed with the menu's Tag below.
        If AlbumList.Count = 0 Then Exit Sub
        If dsCurrentBmp.Count = 0 Then Exit Sub

        AlbumID = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumId
        Cursor = Cursors.WaitCursor
        Processing = True
        For i = 0 To AlbumList.Count - 1
            If AlbumList(i).DirectoryName = AlbumID Then
                alb = AlbumList(i)
                alb.LibraryVisible = False
                AlbumList(i) = alb
                Exit For
            End If
        Next

        ' Every existing selection is cleared first, in dsCurrentBmp and, in the detail or tile
        ' list view modes, in lsvMAIN, so the delete call below acts on this album alone.
        Me.SelectedItem.Clear()
        Me.SelectedItemCount = 0

        For i = 0 To Me.dsCurrentBmp.Count - 1
            Me.dsCurrentBmp(i).Checked = False
        Next

        If Me.UseViewMode_Win_Detail = True OrElse Me.UseViewMode_Win_Tile = True Then
            For i = 0 To Me.lsvMAIN.Items.Count - 1
                Me.lsvMAIN.Items(i).Checked = False
                Me.lsvMAIN.Items(i).Selected = False
            Next
        End If
        ' The first item of the album is added to SelectedItem under its dsCurrentBmp index; the
        ' matching lsvMAIN row is found through its DimIndex, since row positions and dsCurrentBmp
        ' positions need not line up.
        For i = 0 To Me.dsCurrentBmp.Count - 1
            If Me.dsCurrentBmp(i).FileInfo.AlbumId = AlbumID Then
                Me.SelectedItem.Add(i, Me.dsCurrentBmp(i).FileInfo)
                Me.SelectedItemCount = 1
                Me.dsCurrentBmp(i).Checked = True
                If Me.UseViewMode_Win_Detail = True OrElse Me.UseViewMode_Win_Tile = True Then
                    For idx = 0 To Me.lsvMAIN.Items.Count - 1
                        If CType(Me.lsvMAIN.Items(idx), csListViewItem).DimIndex = i Then
                            Me.lsvMAIN.Items(idx).Checked = True
                            Me.lsvMAIN.Items(idx).Selected = True
                            Exit For
                        End If
                    Next
                End If
                Exit For
            End If
        Next

        ' Called with False once the selection is built; ScrollValueSet follows so the scroll
        ' range matches the item list after the delete.
        Me.DeleteSelectedItemDim(False)
        Call Me.SaveState(xbFindType.Album, Nothing)
        Call Me.ScrollValueSet()

        pnlVIEWBOARD.Refresh()
        Cursor = Cursors.Default
        Processing = False

    End Sub


    ''' <summary>
    ''' Regenerates the JPEG thumbnail of each file in the album folder that CheckFile accepts,
    ''' after an OK/Cancel confirmation whose default button is Cancel.
    ''' </summary>
    Private Sub tsmALBUM_THUMBNAIL_UPD_Click(sender As Object, e As EventArgs) Handles tsmALBUM_THUMBNAIL_UPD.Click
        Dim AlbumID As String
        Dim fcnt As String
        Dim i As Integer
        Dim sThumbnailFolderPath As String
        Dim ep As EncoderParameters
        Dim eps As EncoderParameter
        Dim fs As FileStream
        Dim bmp As Bitmap
        Dim bmpTmp As Bitmap
        Dim g As Graphics
        Dim rnt As String   'フォルダ名
        Dim s As Integer    '幅、高さ
        Dim x As Integer = 1
        Dim jgc As ImageCodecInfo

        If Me.AlbumList.Count = 0 Then Exit Sub
        If Me.dsCurrentBmp.Count = 0 Then Exit Sub

        AlbumID = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumId
        rnt = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, AlbumID)
        If MsgBox("選択されているアルバム(" & rnt & ")のサムネイルを更新します。よろしいですか？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor

        ' The count from GetAlbumFileCount becomes the progress maximum and the denominator in the
        ' message; frmSplash here is the form member, not a local.
        fcnt = CStr(GetAlbumFileCount(CurrentProjectLibraryFolder, AlbumID))
        frmSplash = New SplashForm()
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = CInt(fcnt)
        frmSplash.Text = "サムネイル更新中"
        frmSplash.Show(Me)

        For Each sFile As String In Directory.GetFiles(CurrentProjectLibraryFolder & "/" & AlbumID)

            ' x counts only accepted files, so the message reads 3 / 10 on the third accepted
            ' image even when other files in the folder were skipped.
            If CheckFile(sFile, False) = True Then
                Application.DoEvents()
                frmSplash.PerformStep()
                frmSplash.Msg = "サムネイルを更新しています( " & x & " / " & fcnt & " )"
                fs = New FileStream(sFile, FileMode.Open, FileAccess.Read)
                bmp = CType(Image.FromStream(fs, True, True), Bitmap)
                fs.Close()

                ' GetResize is called twice with the same arguments, once for width and once for
                ' height; s and i then size the blank bitmap the source is drawn into.
                s = GetResize(CurrentProjectThumbnailSize, bmp.Size, False).Width
                i = GetResize(CurrentProjectThumbnailSize, bmp.Size, False).Height

                bmpTmp = New Bitmap(s, i)
                g = Graphics.FromImage(bmpTmp)
                g.InterpolationMode = ThumbnailInterpolationMode
                g.DrawImage(bmp, 0, 0, s, i)
                bmp.Dispose()
                ' Replace changes every occurrence of "library" in the path to "thumb", so a file
                ' at .../library/A01/p.jpg is written to .../thumb/A01/p.jpg; the thumb folder is
                ' created on first use.
                sThumbnailFolderPath = Replace(CurrentProjectLibraryFolder & "/" & AlbumID, "library", "thumb")
                If Directory.Exists(sThumbnailFolderPath) = False Then
                    Directory.CreateDirectory(sThumbnailFolderPath)
                End If
                ' One Quality parameter set to CurrentProjectThumbnailQuality is passed with the
                ' JPEG encoder, so the thumbnail is always saved as JPEG whatever the source
                ' format.
                ep = New EncoderParameters(1)
                eps = New EncoderParameter(Encoder.Quality, CurrentProjectThumbnailQuality)
                ep.Param(0) = eps
                jgc = GetEncoderJpeg()
                bmpTmp.Save(Replace(sFile, "library", "thumb"), jgc, ep)

                g.Dispose()
                bmpTmp.Dispose()
                x = x + 1
            End If
        Next

        Cursor = Cursors.Default

        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Recomputes the Key attribute of each file node in catalog.xif as the average colour of five
    ''' pixels: the four corners and the centre.
    ''' </summary>
    Private Sub tsmALBUM_SYSTEMKEY_UPD_Click(sender As Object, e As EventArgs) Handles tsmALBUM_SYSTEMKEY_UPD.Click

        Dim AlbumID As String
        Dim fcnt As String
        ' This local frmSplash shadows the form member used by the thumbnail update.
        Dim frmSplash As SplashForm
        Dim catalogFilePath As String
        Dim cf As New Xml.XmlDocument
        Dim cfn As XmlNode                      'ノード
        Dim sFilePath As String
        Dim fs As FileStream
        Dim bmp As Bitmap
        Dim x As Integer = 1                      'カウンター
        Dim w As Integer
        Dim h As Integer
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim rnt As String               'アルバム名
        Dim alb As AlbumInfo

        If Me.AlbumList.Count = 0 Then Exit Sub
        If Me.dsCurrentBmp.Count = 0 Then Exit Sub

        AlbumID = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumId
        rnt = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, AlbumID)
        If MsgBox("選択されているアルバム(" & rnt & ")のシステムキーを更新します。よろしいですか？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' The form is disabled while the catalog is rewritten, so clicks pumped through DoEvents
        ' cannot start another update; it is enabled again after the Finally block.
        Me.Enabled = False
        Processing = True

        fcnt = CStr(GetAlbumFileCount(CurrentProjectLibraryFolder, AlbumID))
        frmSplash = New SplashForm()
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = CInt(fcnt)
        frmSplash.Text = "システムキー更新中"
        frmSplash.Show(Me)

        catalogFilePath = CurrentProjectLibraryFolder & "/" & AlbumID & "/catalog.xif"
        ' With XmlResolver set to Nothing, the XmlDocument resolves no external resources while
        ' loading the catalog.
        cf.XmlResolver = Nothing
        cf.Load(catalogFilePath)
        Try
            ' Only child nodes of root named "file" are handled; their Name attribute is the file
            ' name inside the album folder, and files missing from disk are skipped without
            ' advancing x.
            For Each cfn In cf.Item("root")
                If cfn.Name = "file" Then
                    sFilePath = CurrentProjectLibraryFolder & "/" & AlbumID & "/" & cfn.Attributes.GetNamedItem("Name").Value
                    If File.Exists(sFilePath) Then
                        Application.DoEvents()
                        frmSplash.PerformStep()
                        frmSplash.Msg = "システムキーを更新しています( " & x & " / " & fcnt & " )"

                        Try
                            fs = New FileStream(sFilePath, FileMode.Open, FileAccess.Read)
                            bmp = CType(Image.FromStream(fs, True, True), Bitmap)
                            fs.Close()
                            ' Fix truncates, so a 101 by 61 image gives the centre sample at (50,
                            ' 30).
                            w = CInt(Fix(bmp.Width / 2))
                            h = CInt(Fix(bmp.Height / 2))

                            R = bmp.GetPixel(0, 0).R
                            R = R + bmp.GetPixel(0, bmp.Height - 1).R
                            R = R + bmp.GetPixel(w, h).R
                            R = R + bmp.GetPixel(bmp.Width - 1, 0).R
                            R = R + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).R
                            G = bmp.GetPixel(0, 0).G
                            G = G + bmp.GetPixel(0, bmp.Height - 1).G
                            G = G + bmp.GetPixel(w, h).G
                            G = G + bmp.GetPixel(bmp.Width - 1, 0).G
                            G = G + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).G
                            B = bmp.GetPixel(0, 0).B
                            B = B + bmp.GetPixel(0, bmp.Height - 1).B
                            B = B + bmp.GetPixel(w, h).B
                            B = B + bmp.GetPixel(bmp.Width - 1, 0).B
                            B = B + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).B
                            ' Each sum of five channel values is averaged with truncation: red
                            ' samples 10, 20, 30, 40 and 52 sum to 152, and 152 / 5 = 30.4, so the
                            ' red part becomes 30.
                            R = CInt(Fix(R / 5))
                            G = CInt(Fix(G / 5))
                            B = CInt(Fix(B / 5))
                            ' The key is stored as "R,G,B", such as "30,45,12"; an image that
                            ' fails to load or read keeps its old key, because the inner Catch is
                            ' empty.
                            cfn.Attributes.GetNamedItem("Key").Value = R & "," & G & "," & B
                        Catch ex As Exception
                        End Try
                        Call ImageClose(bmp)
                        x = x + 1
                    End If
                End If
            Next
            ' The catalog is saved only after the whole loop; an exception outside the inner Try
            ' skips the save and is shown in a message box, while Finally still closes the
            ' progress window.
            cf.Save(catalogFilePath)
            '全体のファイル数を変更
            alb = Me.AlbumList(ProjectEdit.GetAlbumIndex(AlbumList, AlbumID))
            ' x starts at 1 and grows once per file found on disk, so x - 1 is that number of
            ' files, and it replaces the album's Count.
            alb.Count = x - 1
            Me.AlbumList(ProjectEdit.GetAlbumIndex(AlbumList, AlbumID)) = alb

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
        End Try

        Cursor = Cursors.Default
        Me.Enabled = True
        Processing = False

        Me.Activate()
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Same flow as the previous handler, but each channel of the key holds the summed differences
    ''' of the other four samples from the top-left pixel.
    ''' </summary>
    Private Sub tsmALBUM_SYSTEMKEY_UPD2_Click(sender As Object, e As EventArgs) Handles tsmALBUM_SYSTEMKEY_UPD2.Click

        Dim AlbumID As String
        Dim fcnt As String
        Dim frmSplash As SplashForm
        Dim catalogFilePath As String
        Dim cf As New Xml.XmlDocument
        Dim cfn As XmlNode                      'ノード
        Dim sFilePath As String
        Dim fs As FileStream
        Dim bmp As Bitmap
        Dim x As Integer = 1                      'カウンター
        Dim w As Integer
        Dim h As Integer
        Dim R0 As Integer
        Dim G0 As Integer
        Dim B0 As Integer
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim rnt As String               'アルバム名
        Dim alb As AlbumInfo

        If Me.AlbumList.Count = 0 Then Exit Sub
        If Me.dsCurrentBmp.Count = 0 Then Exit Sub

        AlbumID = dsCurrentBmp(ctmALBUM.Tag).FileInfo.AlbumId
        rnt = ProjectEdit.GetAlbumName(CurrentProjectLibraryFolder, AlbumList, AlbumID)
        If MsgBox("選択されているアルバム(" & rnt & ")のシステムキーを更新します。よろしいですか？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Me.Enabled = False
        Processing = True

        fcnt = CStr(GetAlbumFileCount(CurrentProjectLibraryFolder, AlbumID))
        frmSplash = New SplashForm()
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = CInt(fcnt)
        frmSplash.Text = "システムキー更新中"
        frmSplash.Show(Me)

        catalogFilePath = CurrentProjectLibraryFolder & "/" & AlbumID & "/catalog.xif"
        cf.XmlResolver = Nothing
        cf.Load(catalogFilePath)
        Try
            For Each cfn In cf.Item("root")
                If cfn.Name = "file" Then
                    sFilePath = CurrentProjectLibraryFolder & "/" & AlbumID & "/" & cfn.Attributes.GetNamedItem("Name").Value
                    If File.Exists(sFilePath) Then
                        Application.DoEvents()
                        frmSplash.PerformStep()
                        frmSplash.Msg = "システムキーを更新しています( " & x & " / " & fcnt & " )"

                        Try
                            fs = New FileStream(sFilePath, FileMode.Open, FileAccess.Read)
                            bmp = CType(Image.FromStream(fs, True, True), Bitmap)
                            fs.Close()
                            w = CInt(Fix(bmp.Width / 2))
                            h = CInt(Fix(bmp.Height / 2))

                            R0 = bmp.GetPixel(0, 0).R
                            G0 = bmp.GetPixel(0, 0).G
                            B0 = bmp.GetPixel(0, 0).B

                            ' Each channel can range from -1020 to 1020: with top-left red 100 and
                            ' other samples 110, 90, 100 and 120, R = 10 - 10 + 0 + 20 = 20.
                            R = 0
                            R += (bmp.GetPixel(0, bmp.Height - 1).R - R0)
                            R += (bmp.GetPixel(w, h).R - R0)
                            R += (bmp.GetPixel(bmp.Width - 1, 0).R - R0)
                            R += (bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).R - R0)
                            G = 0
                            G += (bmp.GetPixel(0, bmp.Height - 1).G - G0)
                            G += (bmp.GetPixel(w, h).G - G0)
                            G += (bmp.GetPixel(bmp.Width - 1, 0).G - G0)
                            G += (bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).G - G0)
                            B = 0
                            B += (bmp.GetPixel(0, bmp.Height - 1).B - B0)
                            B += (bmp.GetPixel(w, h).B - B0)
                            B += (bmp.GetPixel(bmp.Width - 1, 0).B - B0)
                            B += (bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).B - B0)

                            ' Unlike the averaged key, this value can hold negative parts, such as
                            ' "20,-35,0".
                            cfn.Attributes.GetNamedItem("Key").Value = R & "," & G & "," & B
                        Catch ex As Exception
                        End Try
                        Call ImageClose(bmp)
                        x = x + 1
                    End If
                End If
            Next
            cf.Save(catalogFilePath)
            '全体のファイル数を変更
            alb = Me.AlbumList(ProjectEdit.GetAlbumIndex(AlbumList, AlbumID))
            ' As in the averaged version, the number of files present on disk replaces the album's
            ' Count.
            alb.Count = x - 1
            Me.AlbumList(ProjectEdit.GetAlbumIndex(AlbumList, AlbumID)) = alb

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
        End Try

        Cursor = Cursors.Default
        Me.Enabled = True
        Processing = False

        Me.Activate()
        pnlVIEWBOARD.Refresh()

    End Sub


End Class
