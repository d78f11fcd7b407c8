' Imports PDF files and archives (ZIP, LHA, RAR, 7Z) as new photo albums in the current project.
' Each import path works the same way: disable the form, show the shared frmSplash progress
' window, let a parser object list the images, then save them one by one to the project's
' temporary folder. When the first image saves, an album is created, and each saved image goes to
' ImportFile along with the album's catalog.xif XmlDocument before the temporary file is deleted.
' ImportArchive picks the path by file extension. ImportZIP uses the internal ZIP reader, and
' ImportArchiveForDLL uses an external archiver DLL wrapper.
Imports System.IO
Imports System.Xml
Imports System.Drawing.Imaging
Imports csCore
Imports csCore.Lib.Images
Imports csCore.Lib.Anime
Imports csCore.Lib.Arc
Imports csCore.Lib.Extend
Imports csCore.PRTLib
Imports csCore.Forms
Partial Public Class XB
    Inherits csXBForm

    'Import関連------------------------------------------------------------------------------

    'PDFをインポート
    '引数：Path：PDFパス
    Private Sub ImportPDF(ByVal Path As String)
        ' The form stays disabled until the Finally block below re-enables it, so the user cannot
        ' start a second import while frmSplash is in use.
        Me.Enabled = False
        Dim XMLPath As String
        Dim NewDirPath As String
        Dim DirName As String
        Dim i As Integer
        Dim FileDB As XmlDocument
        Dim CatalogEdit As CatalogEdit
        Dim PDF As PDFLib

        Try
            'スプラッシュフォームの準備
            frmSplash = New SplashForm
            ' The maximum of 3 matches the three PerformStep calls made after the load,
            ' cross-reference and parameter stages; the bar is reset for the image loop later.
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = 3
            frmSplash.Text = "PDFファイルを読み込んでいます"
            frmSplash.Show(Me)
            frmSplash.Msg = "ファイル読込中・・・"
            frmSplash.Activate()

            'ファイル読込
            PDF = New PDFLib(Path)
            If PDF.LoadPDF = False Then
                MsgBox("ファイルの読込に失敗しました")
                ' Exit Try still runs Finally, which closes the splash and re-enables the form,
                ' and then Me.Activate runs.
                Exit Try
            End If
            frmSplash.PerformStep()
            frmSplash.Msg = "PDF構造解析中・・・"
            If PDF.GetXRef = False Then
                MsgBox("ファイルの解析に失敗しました")
                Exit Try
            End If
            frmSplash.PerformStep()
            frmSplash.Msg = "PDFオブジェクト解析中・・・"
            If PDF.GetParams = False Then
                MsgBox("ファイルの解析に失敗しました")
                Exit Try
            End If
            frmSplash.PerformStep()
            frmSplash.Msg = "PDFイメージ解析中・・・"
            If PDF.GetImages = False Then
                MsgBox("ファイルの解析に失敗しました")
                Exit Try
            End If
            '画像の存在を確認
            If PDF.ImageExists Then
                '保存サイズを超えている画像がある場合はリサイズ情報を収集
                If PDF.InitialImageSettings() = False Then
                    MsgBox("処理が中断されました")
                    Exit Try
                End If

                ' The bar is reused with one step per image found in the PDF.
                frmSplash.prgValue = 0
                frmSplash.prgMaximum = PDF.ImageCount()
                Dim cnt As Integer = 0

                '画像解析
                FileDB = New XmlDocument
                ' An empty XMLPath means no album exists yet. The album is created only when the
                ' first image saves, so a PDF whose images all fail to save produces no album.
                DirName = ""
                NewDirPath = ""
                XMLPath = ""
                For i = 0 To PDF.ImageCount - 1
                    ' The loop runs on the UI thread; DoEvents lets the splash repaint between
                    ' images.
                    Application.DoEvents()
                    frmSplash.PerformStep()
                    frmSplash.Msg = "画像ファイルを保存しています( " & CStr(i + 1) & " / " & CStr(PDF.ImageCount) & " )"
                    ' On a successful save with no album created yet, the album is created. Its
                    ' folder is named by the current time to the second, and its title is the PDF
                    ' name with every ".pdf" removed ignoring case, e.g. "Scan.PDF" gives "Scan".
                    If PDF.SaveImage(i, CurrentProjectTemporaryFolder, True) Then
                        '新しいアルバムを作る
                        If XMLPath = "" Then
                            'アルバムディレクトリ名生成
                            DirName = Format(Now, "yyyy.MM.dd.HH.mm.ss")
                            'アルバムディレクトリパス生成
                            NewDirPath = CurrentProjectLibraryFolder & "/" & DirName
                            'アルバム作成
                            Me.CreateAlbum(Replace(PDF.PDFInfo.FileName, ".pdf", "", 1, -1, CompareMethod.Text), DirName, "")
                            'カタログ生成
                            XMLPath = NewDirPath & "/" & "catalog.xif"
                            CatalogEdit = New CatalogEdit(XMLPath)
                            CatalogEdit.Create()
                            'カタログを開く
                            FileDB.Load(XMLPath)
                        End If
                        'インポート
                        Try
                            ' An exception from one image is ignored so the rest of the pages
                            ' still import; cnt counts only imports that report success.
                            If ImportFile(NewDirPath, PDF.SavedImagePath, FileDB) Then cnt += 1
                        Catch ex As Exception
                        End Try
                        'ファイルを消す
                        File.Delete(PDF.SavedImagePath)
                    End If
                Next
                'カタログ情報を保存
                SaveMainCatalog()
                ' The album catalog is written only when at least one image was imported, but
                ' SaveMainCatalog above runs whenever the PDF had images.
                If cnt <> 0 Then
                    FileDB.Save(XMLPath)
                End If
            Else
                MsgBox("画像情報がありません")
                Exit Try
            End If
        Catch ex As Exception
            ' Any other failure is only shown to the user; Finally still restores the form.
            MsgBox(ex.Message)
        Finally
            PDF = Nothing
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
            Me.Enabled = True
        End Try
        Me.Activate()
    End Sub

    '圧縮ファイルをインポート
    '引数：ext:拡張子
    '引数：Path:圧縮ファイルパス
    '返値：True=成功 False=失敗
    Private Function ImportArchive(ByVal ext As String, ByVal Path As String) As Boolean
        Try
            ' The list order matters: the first entry whose Extension contains ext decides the
            ' import, and the loop never reaches later entries.
            For Each Info As LoadArchiverTypeInfo In GlobalResource.LoadArchiverTypeList
                ' This is a case-sensitive substring test, so ext "zip" matches an Extension
                ' string such as "zip,cbz" but does not match "ZIP".
                If InStr(Info.Extension, ext, CompareMethod.Binary) > 0 Then
                    If Info.Use = False Then
                        MsgBox(Info.Name & "取込機能が無効化されている為、処理を継続できません" & vbNewLine & "インポートを中断します", MsgBoxStyle.Critical)
                        Return False
                    End If

                    ' System means the built-in reader, which handles only ZIP; DLL means an
                    ' archiver wrapper chosen by Info.Name.
                    Select Case Info.LoadType
                        Case LoadArchiverLoadTypeInfo.System
                            '内部処理
                            Select Case Info.Name
                                Case "ZIP"
                                    Return ImportZIP(Path)
                                Case Else
                                    MsgBox(Info.Name & "ファイルは内部取込対象外のファイルです", MsgBoxStyle.Critical)
                                    Return False
                            End Select

                        Case LoadArchiverLoadTypeInfo.DLL
                            '統合アーカイバーDLL処理
                            Select Case Info.Name
                                Case "ZIP"
                                    Return ImportArchiveForDLL(New ZIPLib, Info.Name, Path)
                                Case "LHA"
                                    Return ImportArchiveForDLL(New LHALib, Info.Name, Path)
                                Case "RAR"
                                    Return ImportArchiveForDLL(New RARLib, Info.Name, Path)
                                Case "7Z"
                                    Return ImportArchiveForDLL(New SevenZipLib, Info.Name, Path)
                                Case Else
                                    MsgBox(Info.Name & "ファイルは統合アーカイバDLLの取込対象外のファイルです", MsgBoxStyle.Critical)
                                    Return False
                            End Select
                    End Select
                End If
            Next
            ' When no entry matches the extension, nothing is imported and the result is still
            ' True.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    'zipファイルを内部ZIPクラスをつかっていんぽーと
    '引数：Path=Zipファイルへのふぱす
    '返値：True=成功　False=失敗
    Private Function ImportZIP(ByVal Path As String) As Boolean
        ' Disabled here and re-enabled in Finally, as in ImportPDF.
        Me.Enabled = False
        Dim XMLPath As String
        Dim DirName As String
        Dim NewDirPath As String
        Dim LastFileName As String
        Dim i As Integer
        Dim FileDB As XmlDocument
        Dim CatalogEdit As CatalogEdit
        Dim cnt As Integer = 0
        Dim ZIP As xbZIPLib

        Try
            'スプラッシュフォームの準備
            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            ' Two steps: one after the file loads and one after the headers are parsed.
            frmSplash.prgMaximum = 2
            frmSplash.Text = "ZIPファイルを読み込んでいます"
            frmSplash.Show(Me)
            frmSplash.Msg = "ファイル読込中・・・"
            frmSplash.Activate()

            'ファイル読込
            ZIP = New xbZIPLib(Path)
            If ZIP.LoadZIP = False Then
                MsgBox(ZIP.Ex.Message)
                ' Exit Function still runs Finally. The result stays False because ImportZIP was
                ' never assigned, and Me.Activate at the end is skipped.
                Exit Function
            Else
                frmSplash.PerformStep()
                frmSplash.Msg = "ZIPヘッダー解析中・・・"
                If ZIP.GetFileHeader = False Then
                    ' A header failure may leave Ex as Nothing, so a generic message is shown in
                    ' that case.
                    If IsNothing(ZIP.Ex) Then
                        MsgBox("ファイルの解析に失敗しました")
                    Else
                        MsgBox(ZIP.Ex.Message)
                    End If
                    Exit Function
                End If
            End If
            frmSplash.PerformStep()
            frmSplash.Msg = "ZIPイメージ解析中・・・"
            If ZIP.GetImages = False Then
                MsgBox("ファイルの解析に失敗しました")
                Exit Function
            End If
            '画像の存在を確認
            If ZIP.ImageExists Then
                'ZIP内で保存サイズを超えている画像がある場合はリサイズ情報を収集
                If ZIP.InitialImageSettings() = False Then
                    ' When the resize step is cancelled, nothing is imported, but the function
                    ' still reaches ImportZIP = True below.
                    MsgBox("処理が中断されました")
                Else
                    DirName = ""
                    LastFileName = ""
                    frmSplash.prgValue = 0
                    frmSplash.prgMaximum = ZIP.ImageCount()
                    cnt = 0

                    '画像解析
                    FileDB = New XmlDocument
                    DirName = ""
                    NewDirPath = ""
                    XMLPath = ""
                    For i = 0 To ZIP.ImageCount - 1
                        Application.DoEvents()
                        frmSplash.PerformStep()
                        frmSplash.Msg = "画像ファイルを保存しています( " & CStr(i + 1) & " / " & CStr(ZIP.ImageCount) & " )"
                        ' On the first saved image, the album is named after the archive's first
                        ' folder when UseFolderName is set. Otherwise the ZIP file name is used
                        ' with ".zip" removed by a case-sensitive Replace: "Pics.zip" gives
                        ' "Pics", while "Pics.ZIP" keeps its extension.
                        If ZIP.SaveImage(i, CurrentProjectTemporaryFolder) Then
                            '新しいアルバムを作る
                            If XMLPath = "" Then
                                'アルバムディレクトリ名生成
                                DirName = Format(Now, "yyyy.MM.dd.HH.mm.ss")
                                'アルバムディレクトリパス生成
                                NewDirPath = CurrentProjectLibraryFolder & "/" & DirName
                                'アルバム作成
                                If ZIP.UseFolderName Then
                                    '１階層目のフォルダパスをアルバム名とする
                                    Me.CreateAlbum(ZIP.GetFolderName(0), DirName, "")
                                Else
                                    'ZIPファイル名をアルバム名とする
                                    Me.CreateAlbum(Replace(ZIP.ZIPInfo.FileName, ".zip", ""), DirName, "")
                                End If
                                'カタログ生成
                                XMLPath = NewDirPath & "/" & "catalog.xif"
                                CatalogEdit = New CatalogEdit(XMLPath)
                                CatalogEdit.Create()
                                'カタログを開く
                                FileDB.Load(XMLPath)
                            End If
                            'インポート
                            Try
                                If ImportFile(NewDirPath, ZIP.SavedImagePath, FileDB) Then cnt += 1
                            Catch ex As Exception
                            End Try
                            'ファイルを消す
                            File.Delete(ZIP.SavedImagePath)
                        End If
                    Next
                    ' Both SaveMainCatalog and the album catalog save happen only when something
                    ' was imported.
                    If cnt <> 0 Then
                        'カタログ情報を保存
                        SaveMainCatalog()
                        FileDB.Save(XMLPath)
                        ' The shortfall is reported as a count. For example, 10 images with 7
                        ' imported shows 3 images that could not be extracted.
                        If cnt <> ZIP.ImageCount Then
                            MsgBox(CStr(ZIP.ImageCount - cnt) & "枚の画像情報が展開出来ませんでした。" & vbNewLine _
                                  & "必要に応じて、他のZIP展開ソフト等で展開後に再度インポートしてください")
                        End If
                    Else
                        ' Images were listed but none imported, which can also leave behind an
                        ' album created on the first successful save.
                        MsgBox("画像情報は見つかりましたが、展開時にエラーが発生しました。" & vbNewLine & _
                               "お手数ですが、他のZIP展開ソフト等で展開後にインポートしてください")
                    End If
                End If
            Else
                MsgBox("画像情報がありません")
            End If

            ' True means only that no exception occurred; it is also reached when there were no
            ' images, the user cancelled, or every image failed.
            ImportZIP = True
        Catch ex As Exception
            ' Execution continues after End Try, so Me.Activate runs and False is returned.
            ImportZIP = False
        Finally
            ZIP = Nothing
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
            Me.Enabled = True
        End Try
        Me.Activate()
    End Function

    '圧縮ファイルを統合アーカイバDLLを使用してインポート
    '引数：アーカイブオブジェクト
    '引数：TypeName=使用アーカイバタイプ名
    '引数：Path=アーカイブへのパス
    Private Function ImportArchiveForDLL(ByVal arc As ArcBaseClass, ByVal TypeName As String, ByVal Path As String) As Boolean
        ' Same disable-and-restore pattern as the other import paths.
        Me.Enabled = False
        Dim ret As Boolean
        Dim XMLPath As String
        Dim DirName As String
        Dim NewDirPath As String
        Dim i As Integer
        Dim FileDB As XmlDocument
        Dim CatalogEdit As CatalogEdit
        Dim cnt As Integer = 0

        Try
            'スプラッシュフォームの準備
            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            ' One step, made once the DLL is found and accepts the archive.
            frmSplash.prgMaximum = 1
            frmSplash.Text = TypeName & "ファイルを読み込んでいます"
            frmSplash.Show(Me)
            frmSplash.Msg = "ファイル読込中・・・"
            frmSplash.Activate()

            ' Exit Try leaves without reaching a Return, so the function returns its default False
            ' after Finally and Me.Activate.
            If arc.Exists = False Then
                MsgBox("【" & arc.DLLName & "】が見つからない為、アーカイブ展開機能が使用出来ません")
                Exit Try
            End If
            If arc.CheckArchive(Path) = False Then
                MsgBox("【" & arc.DLLName & "】では展開できません")
                Exit Try
            End If

            frmSplash.PerformStep()
            frmSplash.Msg = "ファイル情報解析中・・・"
            ' A failure in GetImages is only reported here; execution continues to the ImageExists
            ' check below.
            Try
                If arc.GetImages(Path) = False Then
                    MsgBox("ファイルの解析に失敗しました")
                End If
            Catch ex As Exception
                ' A non-zero length converts to True, so the wrapper's own message is preferred
                ' whenever it has one.
                If Len(arc.ErrMessage) Then
                    MsgBox(arc.ErrMessage)
                Else
                    MsgBox("ファイルの解析に失敗しました")
                End If
            End Try
            ' The album here is named from arc.FileName as the wrapper supplies it, with no
            ' extension stripping.
            If arc.ImageExists Then
                DirName = ""
                NewDirPath = ""
                frmSplash.prgValue = 0
                frmSplash.prgMaximum = arc.ImageCount()
                cnt = 0

                '画像解析
                FileDB = New XmlDocument
                DirName = ""
                NewDirPath = ""
                XMLPath = ""
                For i = 0 To arc.ImageCount - 1
                    Application.DoEvents()
                    frmSplash.PerformStep()
                    frmSplash.Msg = "画像ファイルを保存しています( " & CStr(i + 1) & " / " & CStr(arc.ImageCount) & " )"
                    ' The wrapper takes the archive path, the output folder and the image index,
                    ' and it exposes the extracted file through SavedImagePath.
                    If arc.SaveImages(Path, CurrentProjectTemporaryFolder, i) Then
                        If File.Exists(arc.SavedImagePath) Then
                            Try
                                Dim fi As System.IO.FileInfo = New FileInfo(arc.SavedImagePath)
                                ' The attributes are reset to Normal, which clears flags such as
                                ' read-only carried over from the archive, so the later
                                ' File.Delete can remove the copy. If this fails, the image is
                                ' skipped.
                                fi.Attributes = FileAttributes.Normal
                                ret = True
                            Catch ex As Exception
                                ret = False
                            End Try
                            If ret Then
                                '新しいアルバムを作る
                                If XMLPath = "" Then
                                    'アルバムディレクトリ名生成
                                    DirName = Format(Now, "yyyy.MM.dd.HH.mm.ss")
                                    'アルバムディレクトリパス生成
                                    NewDirPath = CurrentProjectLibraryFolder & "/" & DirName
                                    'アルバム作成
                                    CreateAlbum(arc.FileName, DirName, "")
                                    'カタログ生成
                                    XMLPath = NewDirPath & "/" & "catalog.xif"
                                    CatalogEdit = New CatalogEdit(XMLPath)
                                    CatalogEdit.Create()
                                    'カタログを開く
                                    FileDB.Load(XMLPath)
                                End If
                                'インポート
                                Try
                                    ' As in the other paths, an exception from one image is
                                    ' ignored and only successful imports are counted.
                                    If ImportFile(NewDirPath, arc.SavedImagePath, FileDB) Then cnt += 1
                                Catch ex As Exception
                                End Try
                                'ファイルを消す
                                File.Delete(arc.SavedImagePath)
                            End If
                        End If
                    End If
                Next
                ' This matches ImportZIP: catalogs are saved only when cnt is non-zero.
                If cnt <> 0 Then
                    'カタログ情報を保存
                    SaveMainCatalog()
                    FileDB.Save(XMLPath)
                    ' The difference ImageCount - cnt includes images that failed to extract, lost
                    ' their attributes reset, or failed ImportFile.
                    If cnt <> arc.ImageCount Then
                        MsgBox(CStr(arc.ImageCount - cnt) & "枚の画像情報が展開出来ませんでした。" & vbNewLine _
                              & "必要に応じて、他の" & TypeName & "展開ソフト等で展開後に再度インポートしてください")
                    End If
                Else
                    MsgBox("画像情報は見つかりましたが、展開時にエラーが発生しました。" & vbNewLine & _
                           "お手数ですが、他の" & TypeName & "展開ソフト等で展開後にインポートしてください")
                End If
            Else
                MsgBox("画像情報がありません")
            End If

            ' Like ImportZIP, True signals only that no exception escaped.
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The wrapper reference is dropped, and the splash is closed and released before the
            ' form is re-enabled.
            arc = Nothing
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
            Me.Enabled = True
        End Try
        Me.Activate()
    End Function

End Class
