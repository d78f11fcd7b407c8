' Imports the images linked from web pages into the current project's library, with a helper that
' rebuilds one library file's data and helpers that register new tags, queues and keywords.
' ImportHTTPImportInfo clears a temp folder and has a NETLib object fetch and analyze each page
' entry. It saves each image into the temp folder and hands it to ImportFile, which copies it into
' a time-named album folder, writes a JPEG thumbnail, bumps the album, tag, keyword, extension and
' size counters, and records the file through one shared XmlDocument per page. Progress and errors
' go to a splash form, MsgBox or the tray NotifyIcon, depending on MessageShow and WindowMode.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Imports csCore
Imports csCore.Forms

Partial Public Class XB

    Inherits csXBForm

    ''' <summary>
    ''' Returns False only when the page fetch fails or an exception escapes. A failed entry
    ''' analysis or a failed image import only shows a message, and the method still returns True.
    ''' The splash form is created only when MessageShow is Show, and every later splash access is
    ''' guarded by that same test, including the one in Finally.
    ''' </summary>
    Private Function ImportHTTPImportInfo(ByVal param As HTTPImportInfo) As Boolean

        Dim objXif As quasaTro.NETLib

        Try

            Dim intCount As Integer
            Dim strTempFolderPath As String

            intCount = 0
            ' The temp folder is emptied before anything is saved into it, so it holds only images
            ' saved by this run. Cleanup reaches only files directly in it and files in its
            ' immediate subfolders. A subfolder that itself contains a folder makes
            ' Directory.Delete throw, which ends the import in the outer Catch.
            strTempFolderPath = Me.CurrentProjectNetFolder & "/temp"
            If System.IO.Directory.Exists(strTempFolderPath) = False Then
                System.IO.Directory.CreateDirectory(strTempFolderPath)
            End If
            If param.MessageShow = HTTPImportMessageShowType.Show Then
                '起動
                Me.frmSplash = New SplashForm()
                Me.frmSplash.prgValue = 0
                ' Two steps cover the work before image saving: clearing the temp folder and
                ' fetching the page. The maximum is reset per page once images are known.
                Me.frmSplash.prgMaximum = 2
                Me.frmSplash.Text = "HTMLファイルを読み込んでいます"
                Me.frmSplash.Show(Me)
                Me.frmSplash.Msg = "一時ディレクトリ初期化中・・・"
                Me.frmSplash.Activate()
            End If

            Me.NotifyIcon1.Text = "HTTPインポート中"

            For Each strFilePath As String In System.IO.Directory.GetFiles(strTempFolderPath)
                Call System.IO.File.Delete(strFilePath)
            Next
            For Each strDirectoryPath As String In System.IO.Directory.GetDirectories(strTempFolderPath)
                For Each strFilePath As String In System.IO.Directory.GetFiles(strDirectoryPath)
                    Call System.IO.File.Delete(strFilePath)
                Next
                Call System.IO.Directory.Delete(strDirectoryPath)
            Next
            If param.MessageShow = HTTPImportMessageShowType.Show Then
                Me.frmSplash.PerformStep()
                Me.frmSplash.Msg = "HTMLファイル保存中・・・"
            End If
            ' Every NETLib option is copied from param before GetResponse, because the fetch runs
            ' with whatever is set at that moment. The net folder and history flags let the
            ' library consult and record its own history.
            objXif = New quasaTro.NETLib(param.URL)
            objXif.CatalogName = param.CatalogName
            objXif.CheckType = param.Check
            objXif.NetFolderPath = Me.CurrentProjectNetFolder
            objXif.HistoryCheck = param.HistoryCheck
            objXif.HistoryAdd = param.HistoryAdd
            objXif.ChildResponse = param.TargetIsLinkOnly
            objXif.Encoding = param.Encoding
            objXif.isFilter = param.isFilter
            objXif.Filter = param.Filter
            ' On a fetch failure the library's exception text is shown and False is returned;
            ' Finally still closes the splash.
            If objXif.GetResponse() = False Then
                Call MsgBox(objXif.Ex.Message)
                Return False
            Else
                If param.MessageShow = HTTPImportMessageShowType.Show Then
                    Me.frmSplash.PerformStep()
                    Me.frmSplash.Msg = "HTMLファイル解析中・・・"
                End If
                ' AlinkOnly is set to the inverse of TagImgDownload.
                If param.TagImgDownload = True Then
                    objXif.AlinkOnly = False
                Else
                    objXif.AlinkOnly = True
                End If
                Dim intStart As Integer

                ' When TargetIsLinkOnly is set, entry 0 is skipped. For example, with Count = 4
                ' only entries 1, 2 and 3 are processed.
                If param.TargetIsLinkOnly = True Then
                    intStart = 1
                Else
                    intStart = 0
                End If
                For intObjXifCount As Integer = intStart To objXif.Count - 1
                    objXif.Index = intObjXifCount
                    ' The name filter is applied before each AnalyzeTemp, for the entry selected
                    ' by Index.
                    objXif.isNameFilter = param.isNameFilter
                    objXif.NameFilter = param.NameFilter
                    ' When analysis fails, Ex is shown if the library set it, otherwise a generic
                    ' message. The loop then moves on to the next entry.
                    If objXif.AnalyzeTemp() = False Then
                        If IsNothing(objXif.Ex) = True Then
                            Call MsgBox("ファイルの解析に失敗しました")
                        Else
                            Call MsgBox(objXif.Ex.Message)
                        End If
                    Else
                        If param.HistoryAdd = True Then
                            objXif.SaveHistory()
                        End If
                        ' The start balloon appears only in Notify mode with Silent messages. An
                        ' untitled page gets the plain tray text and no balloon.
                        If Me.WindowMode = xbWindowMode.Notify Then
                            If param.MessageShow = HTTPImportMessageShowType.Silent Then
                                If Strings.Len(objXif.HTMLInfo(objXif.Index).Title) = 0 Then
                                    Me.NotifyIcon1.Text = "HTTPインポート中"
                                Else
                                    ' OmitText caps the tray text at 63 characters, the length
                                    ' limit WinForms places on NotifyIcon.Text (longer text
                                    ' throws).
                                    Me.NotifyIcon1.Text = Me.OmitText("HTTP【" & objXif.HTMLInfo(objXif.Index).Title, "】インポート中", 63)
                                    Me.NotifyIcon1.BalloonTipTitle = "開始通知"
                                    ' A single entry gets no counter. Otherwise the position is
                                    ' 1-based; for example, index 2 of 5 entries shows "( 3 / 5
                                    ' )".
                                    If objXif.Count = 1 Then
                                        Me.NotifyIcon1.BalloonTipText = "インポートを開始します" & vbNewLine & objXif.HTMLInfo(objXif.Index).Title & vbNewLine & objXif.HTMLInfo(objXif.Index).URL
                                    Else
                                        Me.NotifyIcon1.BalloonTipText = "インポートを開始します" & vbNewLine & objXif.HTMLInfo(objXif.Index).Title & vbNewLine & objXif.HTMLInfo(objXif.Index).URL & vbNewLine & "( " & intObjXifCount + 1 & " / " & objXif.Count & " )"
                                    End If
                                    Call Me.NotifyIcon1.ShowBalloonTip(500)
                                End If
                            End If
                        End If
                        If objXif.ImageExists = True Then
                            Dim newFolderName As String
                            Dim newFolderPath As String
                            Dim newXIFFileName As String
                            newFolderName = ""
                            newFolderPath = ""
                            If param.MessageShow = HTTPImportMessageShowType.Show Then
                                Me.frmSplash.prgValue = 0
                                ' Progress gets one step per image plus one for post-processing.
                                Me.frmSplash.prgMaximum = objXif.ImageCount + 1
                            End If
                            ' intCount is reset for each page entry and counts images that
                            ' ImportFile imported.
                            intCount = 0
                            ' One XmlDocument per page entry. It is loaded when the first image
                            ' saves and is passed to every ImportFile call for that page, which
                            ' all write into the same catalog.
                            Dim xdoCatalog As New Xml.XmlDocument

                            newFolderName = ""
                            newFolderPath = ""
                            ' An empty newXIFFileName means no album has been made for this page
                            ' yet. The album is created at the first image that SaveImage reports
                            ' as saved, so a page where no image saves creates no folder or
                            ' catalog.
                            newXIFFileName = ""

                            For n As Integer = 0 To objXif.ImageCount - 1

                                ' Lets the splash and tray repaint between images.
                                Application.DoEvents()
                                If param.MessageShow = HTTPImportMessageShowType.Show Then
                                    Me.frmSplash.PerformStep()
                                    Me.frmSplash.Msg = "画像ファイルを保存しています( " & n + 1 & " / " & objXif.ImageCount & " )"
                                End If
                                If Me.WindowMode = xbWindowMode.Notify Then
                                    If Strings.Len(objXif.HTMLInfo(objXif.Index).Title) = 0 Then
                                        Me.NotifyIcon1.Text = "HTTPインポート中( " & n + 1 & " / " & objXif.ImageCount & " )"
                                    Else
                                        Me.NotifyIcon1.Text = Me.OmitText("HTTP【" & objXif.HTMLInfo(objXif.Index).Title, "】インポート中( " & n + 1 & " / " & objXif.ImageCount & " )", 63)
                                    End If
                                End If
                                If objXif.SaveImage(n, strTempFolderPath) = True Then
                                    If newXIFFileName = "" Then
                                        ' The folder name uses the yyyy.MM.dd.HH.mm.ss format, so
                                        ' it is distinct only down to one second.
                                        newFolderName = Format(Now, "yyyy.MM.dd.HH.mm.ss")
                                        newFolderPath = Me.CurrentProjectLibraryFolder & "/" & newFolderName
                                        '------------------------------------------------------------
                                        '■アルバムを作成
                                        If Len(objXif.HTMLInfo(objXif.Index).Title) <> 0 Then
                                            ' The album must exist under newFolderName before
                                            ' ImportFile runs, because ImportFile looks it up in
                                            ' AlbumList by that folder name. The page title is
                                            ' used as the display name, or the folder name when
                                            ' the page has no title.
                                            Call Me.CreateAlbum(objXif.HTMLInfo(objXif.Index).Title, newFolderName, "")
                                        Else
                                            Call Me.CreateAlbum(newFolderName, newFolderName, "")
                                        End If
                                        '------------------------------------------------------------
                                        '■xifファイル作成
                                        newXIFFileName = newFolderPath & "/catalog.xif"
                                        ' The catalog file is created first and then loaded into
                                        ' the shared document that ImportFile fills.
                                        Dim xifCatalog As New CatalogEdit(newXIFFileName)
                                        xifCatalog.Create()
                                        xdoCatalog.Load(newXIFFileName)
                                        '------------------------------------------------------------
                                    End If
                                    Try
                                        ' Only a True result counts. An exception here is
                                        ' swallowed, so one bad image does not stop the page.
                                        If Me.ImportFile(newFolderPath, objXif.SavedImagePath, xdoCatalog) Then intCount += 1
                                    Catch eb As Exception
                                        '写真取込み失敗
                                    End Try
                                    ' The temp copy is deleted after every attempt, whether or not
                                    ' the import succeeded.
                                    Call System.IO.File.Delete(objXif.SavedImagePath())
                                End If
                            Next
                            ' History, the main catalog and the album's catalog.xif are written
                            ' only if at least one image was imported.
                            If intCount <> 0 Then
                                objXif.SaveHistoryItem() '履歴追加
                                Call Me.SaveMainCatalog()
                                Call xdoCatalog.Save(newXIFFileName)

                                If param.MessageShow = HTTPImportMessageShowType.Show Then
                                    Me.frmSplash.PerformStep()
                                    Me.frmSplash.Msg = "後処理中・・・"
                                End If

                                For Each strFilePath As String In System.IO.Directory.GetFiles(strTempFolderPath)
                                    System.IO.File.Delete(strFilePath)
                                Next
                                For Each strDirectoryPath As String In System.IO.Directory.GetDirectories(strTempFolderPath)
                                    For Each strFilePath As String In System.IO.Directory.GetFiles(strDirectoryPath)
                                        System.IO.File.Delete(strFilePath)
                                    Next
                                    System.IO.Directory.Delete(strDirectoryPath)
                                Next
                            End If
                            ' Reports the shortfall. For example, with ImageCount = 10 and
                            ' intCount = 7, the message says 3 images were not saved. In Notify
                            ' mode it appears only as a balloon, and only for Silent.
                            If intCount <> objXif.ImageCount Then
                                Select Case Me.WindowMode
                                    Case xbWindowMode.Window, xbWindowMode.Window
                                        Call MsgBox(objXif.ImageCount - intCount & "枚の画像情報が保存出来ませんでした。")
                                    Case xbWindowMode.Notify
                                        If param.MessageShow = HTTPImportMessageShowType.Silent Then
                                            Me.NotifyIcon1.BalloonTipTitle = "エラー"
                                            Me.NotifyIcon1.BalloonTipText = objXif.ImageCount - intCount & "枚の画像情報が保存出来ませんでした。"
                                            Call Me.NotifyIcon1.ShowBalloonTip(500)
                                        End If
                                End Select
                            End If
                        Else
                            ' Reached when the analyzed entry has no images.
                            Select Case Me.WindowMode
                                Case xbWindowMode.Window, xbWindowMode.Window
                                    MsgBox("画像情報がありません")
                                Case xbWindowMode.Notify
                                    If param.MessageShow = HTTPImportMessageShowType.Silent Then
                                        Me.NotifyIcon1.BalloonTipTitle = "エラー"
                                        Me.NotifyIcon1.BalloonTipText = "画像情報がありません"
                                        Call Me.NotifyIcon1.ShowBalloonTip(500)
                                    End If
                            End Select
                        End If
                    End If
                    ' Restores the tray text after each entry, whatever its outcome.
                    Me.NotifyIcon1.Text = "XB"
                Next
            End If
            ' True even if some entries or images failed along the way.
            Return True
        Catch ex As Exception
            ' In Window mode an exception is swallowed silently. In Notify mode it is always shown
            ' as a balloon, regardless of MessageShow.
            Select Case Me.WindowMode
                Case xbWindowMode.Window, xbWindowMode.Window
                Case xbWindowMode.Notify
                    Me.NotifyIcon1.BalloonTipTitle = "エラー"
                    Me.NotifyIcon1.BalloonTipText = ex.Message
                    Call Me.NotifyIcon1.ShowBalloonTip(500)
            End Select
            Return False
        Finally
            ' Runs on every exit, including the early Return False after a failed fetch.
            objXif = Nothing
            If param.MessageShow = HTTPImportMessageShowType.Show Then
                Me.frmSplash.Close()
                Me.frmSplash.Dispose()
                Me.frmSplash = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Joins two texts within Length characters, cutting the end of LeftText and inserting "..."
    ''' when needed. For example, with Left of 50, Right of 20 and Length 63: 70 &gt; 63, so 63 - 23
    ''' = 40 characters of Left are kept, and 40 + 3 + 20 = 63. If RightText plus 3 exceeds Length,
    ''' the count passed to Strings.Left is negative and it throws.
    ''' </summary>
    Private Function OmitText(ByVal LeftText As String, ByVal RightText As String, ByVal Length As Integer) As String

        If Strings.Len(LeftText) + Strings.Len(RightText) > Length Then
            Return Strings.Left(LeftText, Length - (Strings.Len(RightText) + 3)) & "..." & RightText
        Else
            Return LeftText & RightText
        End If

    End Function

    ''' <summary>
    ''' Copies one image into NewFolderPath, builds its thumbnail, updates the project counters and
    ''' writes its catalog entry into XmlDocument; the caller saves that document. Any failure
    ''' returns False. Before calling, the album named after the folder's last segment must be in
    ''' AlbumList, and TagList and KeywordList must each have an element 0.
    ''' </summary>
    Private Function ImportFile(ByVal NewFolderPath As String, ByVal FilePath As String, Optional ByRef XmlDocument As Xml.XmlDocument = Nothing) As Boolean

        Dim objNewImage As Bitmap

        Dim intWidth As Integer
        Dim intHeight As Integer


        Dim stcTagInfo As TagInfo
        Dim stcKeywordInfo As KeywordInfo

        Try
            objNewImage = Nothing

            Dim NewFilePath As String

            ' Only the name after the last separator is kept for the destination.
            If Strings.InStr(FilePath, IO.Path.DirectorySeparatorChar) > 0 Then
                ' Only DirectorySeparatorChar is searched, so a "/" inside FilePath is not treated
                ' as a separator here.
                NewFilePath = NewFolderPath & "/" & Strings.Mid(FilePath, Strings.InStrRev(FilePath, IO.Path.DirectorySeparatorChar) + 1)
            Else
                NewFilePath = NewFolderPath & "/" & FilePath
            End If

            Dim x1 As String
            ' The thumbnail path is the file path with every "library" replaced by "thumb". Its
            ' folder is created here, and the same replacement must be used when saving the
            ' thumbnail.
            x1 = Strings.Replace(NewFilePath, "library", "thumb")
            x1 = Strings.Mid(x1, 1, Strings.InStrRev(x1, IO.Path.DirectorySeparatorChar) - 1)
            If System.IO.Directory.Exists(x1) = False Then
                System.IO.Directory.CreateDirectory(x1)
            End If

            FileCopy(FilePath, NewFilePath)

            Try
                Dim objImageLoader As ImageLoader
                objImageLoader = New ImageLoader(NewFilePath)
                ' If LoadImage returns False, objNewImage stays Nothing, so reading its Width
                ' throws and the method returns False.
                If objImageLoader.LoadImage(False) = True Then
                    objNewImage = objImageLoader.Image
                End If
            Catch ex As Exception
                ' A load exception removes the copy, then is rethrown so the outer Catch returns
                ' False.
                Try
                    If System.IO.File.Exists(NewFilePath) = True Then
                        System.IO.File.Delete(NewFilePath)
                    End If
                Catch ex1 As Exception
                End Try
                Throw ex
            End Try

            ' Width and height are captured before the image is disposed, for the size counters
            ' and WriteFileInfo.
            intWidth = objNewImage.Width
            intHeight = objNewImage.Height

            'EXIF
            Dim ExLib As [Lib].Images.ExifLib
            ExLib = New [Lib].Images.ExifLib(ExifImg)
            ' EXIF is read from the copied file and the loaded image. ExLib is later handed to
            ' WriteFileInfo.
            ExLib.LoadExif(NewFilePath, objNewImage)

            Dim sz As Size
            Dim ThumbHeight As Integer
            Dim ThumbWidth As Integer

            ' Thumbnail dimensions come from GetResize, given the project thumbnail size and the
            ' image size.
            sz = GetResize(Me.CurrentProjectThumbnailSize, objNewImage.Size, False)
            ThumbWidth = sz.Width
            ThumbHeight = sz.Height

            ' The thumbnail is drawn with the project's interpolation mode and saved as JPEG at
            ' the project quality. Using disposes the bitmap and graphics even if Save throws.
            Using bmpThumbnail As New Bitmap(ThumbWidth, ThumbHeight)

                Using gr As Graphics = Graphics.FromImage(bmpThumbnail)
                    gr.InterpolationMode = Me.ThumbnailInterpolationMode
                    gr.DrawImage(objNewImage, 0, 0, ThumbWidth, ThumbHeight)
                    Dim ep As EncoderParameter
                    Dim eps As New EncoderParameters(1)
                    ep = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, Me.CurrentProjectThumbnailQuality) '品質を指定
                    eps.Param(0) = ep
                    Dim ici As ImageCodecInfo = GetEncoderJpeg()
                    bmpThumbnail.Save(Strings.Replace(NewFilePath, "library", "thumb"), ici, eps)
                End Using
            End Using
            objNewImage.Dispose()

            '##################################################################################################
            '新しいアーキテクチャに移行
            Dim strFolderName As String
            ' The album key is the last segment of NewFolderPath after DirectorySeparatorChar.
            ' With no separator, InStrRev gives 0 and the whole path is used.
            strFolderName = Strings.Mid(NewFolderPath, Strings.InStrRev(NewFolderPath, IO.Path.DirectorySeparatorChar) + 1)

            '■カウント値一括
            '---------------------------------------------------------------------------------------------
            '・Album
            Dim objAlbumIndex As Integer
            Dim objAlbumInfo As AlbumInfo
            ' The element is read, changed and written back, so the count reaches the list even
            ' when the element is a structure.
            objAlbumIndex = GetAlbumIndex(Me.AlbumList, strFolderName)
            objAlbumInfo = Me.AlbumList.Item(objAlbumIndex)
            objAlbumInfo.Count += 1
            Me.AlbumList.Item(objAlbumIndex) = objAlbumInfo
            '---------------------------------------------------------------------------------------------
            'Tag(無し)

            stcTagInfo = Me.TagList(0)
            stcTagInfo.TagName = "{無し}"
            stcTagInfo.Count += 1
            Me.TagList(0) = stcTagInfo
            '---------------------------------------------------------------------------------------------
            '・keyword
            stcKeywordInfo = Me.KeywordList(0)
            stcKeywordInfo.Value = "{無し}"
            stcKeywordInfo.Count += 1
            Me.KeywordList(0) = stcKeywordInfo
            '---------------------------------------------------------------------------------------------
            'ExtInfo
            ExtInfoInc(Me.ExtList, Strings.LCase(Strings.Mid(FilePath, Strings.InStrRev(FilePath, ".") + 1)))
            SizeInfoInc(Me.SizeList, intWidth, intHeight)
            '---------------------------------------------------------------------------------------------

            '------------------------------------------------------------
            'ファイル保存

            Call WriteFileInfo(NewFolderPath, NewFilePath, intWidth, intHeight, ExLib, XmlDocument)
            '------------------------------------------------------------

            '##################################################################################################
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' ファイル情報更新
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RefreshFileInfo(ByVal FolderPath As String, ByVal FileName As String) As Boolean
        Dim NewImage As Bitmap


        ' Rebuilds one library file's thumbnail and size data. It removes the old Width and Height
        ' from SizeList, reloads the image, redraws the thumbnail, adds the new size, and writes
        ' Width, Height and Hash onto the file's catalog element. Any exception returns False.
        Try
            Dim x1 As String
            Dim NewFilePath As String
            NewFilePath = FolderPath & "/" & FileName
            x1 = Strings.Replace(NewFilePath, "library", "thumb")
            x1 = Strings.Mid(x1, 1, Strings.InStrRev(x1, IO.Path.DirectorySeparatorChar) - 1)


            '##################################################################################################
            '新しいアーキテクチャに移行


            'ファイル情報内のサイズカウント
            '-------------------------------------------------------
            Dim strCatalogPath As String
            Dim xifCatalog As CatalogEdit
            strCatalogPath = FolderPath & "/catalog.xif"
            xifCatalog = New CatalogEdit(strCatalogPath)
            ' Create runs before Load, as in the import path, so the catalog file is there to
            ' load.
            xifCatalog.Create()

            Dim xdoCatalog As System.Xml.XmlDocument
            xdoCatalog = New Xml.XmlDocument
            xdoCatalog.Load(strCatalogPath)
            '-------------------------------------------------------

            '●古いパスを格納
            With xdoCatalog("root")
                For Each xmlElm As Xml.XmlNode In .ChildNodes
                    If xmlElm.Name = "file" Then
                        If xmlElm.Attributes.GetNamedItem("Name").Value = FileName Then
                            ' Only the first element whose Name matches is used. Val turns a
                            ' non-numeric value into 0. If no element matches, nothing is
                            ' subtracted, but the new size is still added later.
                            Call csCore.ProjectEdit.SizeInfoDec(Me.SizeList, CInt(Val(xmlElm.Attributes.GetNamedItem("Width").Value)), CInt(Val(xmlElm.Attributes.GetNamedItem("Height").Value)))
                            Exit For
                        End If
                    End If
                Next
            End With
            '-------------------------------------------------------
            Dim NewImge_FS As FileStream
            NewImge_FS = New FileStream(NewFilePath, FileMode.Open, FileAccess.Read)
            ' The image gets its own copy of the file in memory, so the stream can close now.
            NewImage = CType(ImageModules.LoadImageFromStream(NewImge_FS, True, True), Bitmap)
            NewImge_FS.Close()

            Dim NW As Integer
            Dim NH As Integer

            NW = NewImage.Width
            NH = NewImage.Height

            Dim objExifLib As [Lib].Images.ExifLib
            objExifLib = New [Lib].Images.ExifLib(ExifImg)

            objExifLib.LoadExif(NewImage)

            'サムネイルを再作成
            If System.IO.File.Exists(Strings.Replace(NewFilePath, "library", "thumb")) = True Then
                ' The old thumbnail is removed before a new one is saved to the same path.
                System.IO.File.Delete(Strings.Replace(NewFilePath, "library", "thumb"))
            End If

            Dim sz As Size
            Dim ThumbHeight As Integer
            Dim ThumbWidth As Integer

            sz = GetResize(Me.CurrentProjectThumbnailSize, NewImage.Size, False)
            ThumbWidth = sz.Width
            ThumbHeight = sz.Height

            Dim bmpThumbnail As New Bitmap(ThumbWidth, ThumbHeight)
            Dim Gr As Graphics = Graphics.FromImage(bmpThumbnail)
            Gr.InterpolationMode = Me.ThumbnailInterpolationMode
            Gr.DrawImage(NewImage, 0, 0, ThumbWidth, ThumbHeight)
            Dim ep As EncoderParameter
            Dim eps As New EncoderParameters(1)
            ep = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, Me.CurrentProjectThumbnailQuality) '品質を指定
            eps.Param(0) = ep
            Dim ici As ImageCodecInfo = GetEncoderJpeg()
            bmpThumbnail.Save(Strings.Replace(NewFilePath, "library", "thumb"), ici, eps)
            Gr.Dispose()
            NewImage.Dispose()

            ' Added after the old size was subtracted, so SizeList nets zero when the dimensions
            ' did not change.
            Call csCore.ProjectEdit.SizeInfoInc(Me.SizeList, NW, NH)
            '------------------------------------------------------------

            ''ファイル内容更新
            xdoCatalog = New Xml.XmlDocument
            'キャッシュを排除するために敢えて二度読む
            xdoCatalog.Load(strCatalogPath)

            With xdoCatalog("root")
                For Each xmlElm As Xml.XmlNode In .ChildNodes
                    If xmlElm.Name = "file" Then
                        If xmlElm.Attributes.GetNamedItem("Name").Value = FileName Then
                            Dim HashString As String
                            Dim NewAttribute As Xml.XmlAttribute
                            Dim NewHeight As Xml.XmlAttribute
                            Dim NewWidth As Xml.XmlAttribute
                            ' XmlAttributeCollection.Append replaces an existing attribute of the
                            ' same name, so repeated refreshes do not duplicate Width, Height or
                            ' Hash.
                            NewWidth = xdoCatalog.CreateAttribute("Width")
                            NewWidth.Value = CStr(NW)
                            NewHeight = xdoCatalog.CreateAttribute("Height")
                            NewHeight.Value = CStr(NH)
                            ' The hash is taken from the file on disk, not from the decoded image.
                            HashString = csCore.csCoreModulesFile.GetFileHash(NewFilePath)
                            NewAttribute = xdoCatalog.CreateAttribute("Hash")
                            NewAttribute.Value = HashString
                            xmlElm.Attributes.Append(NewWidth)
                            xmlElm.Attributes.Append(NewHeight)
                            xmlElm.Attributes.Append(NewAttribute)
                            Exit For
                        End If
                    End If
                Next
            End With
            xdoCatalog.Save(strCatalogPath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Adds a tag to TagList and creates its catalog under the project index folder. Count is
    ''' incremented once from its default, unlike the overload that sets it to 0.
    ''' </summary>
    Private Sub TagAdd(ByVal TagName As String)

        If System.IO.Directory.Exists(Me.CurrentProjectIndexFolder & "/tag") = False Then
            System.IO.Directory.CreateDirectory(Me.CurrentProjectIndexFolder & "/tag")
        End If

        Dim stcTagInfo As New TagInfo
        stcTagInfo.TagName = TagName
        stcTagInfo.Count += 1
        stcTagInfo.GroupID = "none"
        stcTagInfo.LibraryVisible = True
        stcTagInfo.ListVisible = True
        stcTagInfo.LinkTag = New List(Of TagInfo)
        ' The new ID is taken from the tag folder before the tag's .xif file is created there.
        stcTagInfo.TagID = csCore.ProjectEdit.GetNewTagID(Me.CurrentProjectIndexFolder & "/tag")

        Me.TagList.Add(stcTagInfo)
        Dim xifCatalog As New CatalogEdit(Me.CurrentProjectIndexFolder & "/tag", stcTagInfo.TagID, ".xif")
        xifCatalog.Create()

    End Sub

    ''' <summary>
    ''' Same as above, but the count starts at 0 and the tag goes into the caller's list instead of
    ''' TagList, with its index in IndexFolder (the current project's when left out).
    ''' </summary>
    Private Sub TagAdd(ByVal TagName As String, ByRef TagLists As List(Of TagInfo), Optional ByVal IndexFolder As String = "")
        If Len(IndexFolder) = 0 Then IndexFolder = Me.CurrentProjectIndexFolder

        If System.IO.Directory.Exists(IndexFolder & "/tag") = False Then
            System.IO.Directory.CreateDirectory(IndexFolder & "/tag")
        End If

        Dim stcTagInfo As New TagInfo
        stcTagInfo.TagName = TagName
        stcTagInfo.Count = 0
        stcTagInfo.GroupID = "none"
        stcTagInfo.LibraryVisible = True
        stcTagInfo.ListVisible = True
        stcTagInfo.LinkTag = New List(Of TagInfo)
        ' Both the ID and the catalog use IndexFolder, which may belong to another project than
        ' the current one.
        stcTagInfo.TagID = csCore.ProjectEdit.GetNewTagID(IndexFolder & "/tag")

        TagLists.Add(stcTagInfo)
        Dim xifCatalog As New CatalogEdit(IndexFolder & "/tag", stcTagInfo.TagID, ".xif")
        xifCatalog.Create()

    End Sub

    ''' <summary>
    ''' Registers a new queue with a zero count and a folder-derived ID, creates its .xif catalog,
    ''' and returns the ID so the caller can refer to it.
    ''' </summary>
    Private Function QueueAdd(ByVal QueueName As String) As String
        If System.IO.Directory.Exists(Me.CurrentProjectIndexFolder & "/queue") = False Then
            System.IO.Directory.CreateDirectory(Me.CurrentProjectIndexFolder & "/queue")
        End If

        Dim stcQueueInfo As New QueueInfo
        stcQueueInfo.QueueName = QueueName
        stcQueueInfo.Count = 0
        stcQueueInfo.GroupID = "none"
        stcQueueInfo.LibraryVisible = True
        stcQueueInfo.ListVisible = True
        stcQueueInfo.QueueID = csCore.ProjectEdit.GetNewQueueID(Me.CurrentProjectIndexFolder & "/queue")

        Me.QueueList.Add(stcQueueInfo)
        Dim xifCatalog As New CatalogEdit(Me.CurrentProjectIndexFolder & "/queue", stcQueueInfo.QueueID, ".xif")
        xifCatalog.Create()
        Return stcQueueInfo.QueueID

    End Function

    ''' <summary>
    ''' Unlike tags and queues, a keyword's ID comes from the current time to the millisecond rather
    ''' than from the folder's contents.
    ''' </summary>
    Private Sub KeywordAdd(ByVal Keyword As String)

        Dim stcKeywordInfo As New KeywordInfo
        stcKeywordInfo.Value = Keyword
        stcKeywordInfo.Count += 1
        stcKeywordInfo.LibraryVisible = True
        stcKeywordInfo.ListVisible = True

        stcKeywordInfo.ID = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")

        Me.KeywordList.Add(stcKeywordInfo)
        ' The keyword folder is made only after the entry is in KeywordList, but before its
        ' catalog file is created.
        If System.IO.Directory.Exists(Me.CurrentProjectIndexFolder & "/keyword") = False Then
            System.IO.Directory.CreateDirectory(Me.CurrentProjectIndexFolder & "/keyword")
        End If
        Dim xifCatalog As New CatalogEdit(Me.CurrentProjectIndexFolder & "/keyword", stcKeywordInfo.ID, ".xif")
        xifCatalog.Create()

    End Sub

End Class
