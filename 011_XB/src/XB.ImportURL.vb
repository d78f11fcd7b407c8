' Imports a web page's images into a new album. NETLib fetches the URL into a temporary folder
' under the project's net folder and saves each image it finds there. ImportFile then copies each
' image into an album folder named from the current time and records it in that album's catalog,
' after which the temporary copy is deleted. The NETLib calls run in a fixed order: GetResponse,
' then InitialSettings or the AlinkOnly setting, then AnalyzeTemp before any image is saved.
' Progress shows on the shared frmSplash form unless Silent, and in Notify mode on the tray icon's
' text and balloon tips.
#Region "Imports"

Imports csCore
Imports csCore.Lib.Images
Imports csCore.Lib.Arc
Imports csCore.Forms
Imports csCore.Lib.Extend
Imports csCore.Lib.Anime
Imports quasaTro
Imports System.IO


#End Region

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "URL_DropObject"

    '================================================================================
    '   メッセージ   : Dropれたオブジェクトのイベント<HTTP>
    '   機能説明     : 
    '   備考         : なし
    '   機能存在理由 : メイン処理
    '   Create       : 2010/01/01
    '   Update       : 
    '================================================================================
    Private Function ImportURL(ByVal Path As String, Optional ByVal Silent As Boolean = False, Optional ByVal ShowOption As Boolean = True, Optional ByVal AllFile As Boolean = False) As Boolean

        ' Declared outside the Try so the Finally block can release it on every exit path.
        Dim NETLib As NETLib

        ' The form stays disabled while DoEvents runs in the image loop, so user input is blocked
        ' until Finally re-enables it.
        Enabled = False
        Try
            Dim ImportFileCount As Integer = 0
            ' The temp folder is created if missing and emptied before each import, so only this
            ' import's files are in it.
            Dim TempFolder As String = CurrentProjectNetFolder & "/temp"

            If Directory.Exists(TempFolder) = False Then
                Directory.CreateDirectory(TempFolder)
            End If

            ' Two splash steps come before the images: one after the temp folder is cleared and
            ' one after connecting. prgMaximum is reset later from the image count.
            If Not Silent Then
                frmSplash = New SplashForm
                frmSplash.prgValue = 0
                frmSplash.prgMaximum = 2
                frmSplash.Text = "HTMLファイルを読み込んでいます"
                frmSplash.Show(Me)
                frmSplash.Msg = "一時ディレクトリ初期化中・・・"
                frmSplash.Activate()
            End If

            'ノーティファイアイコンのタイトル
            NotifyIcon1.Text = "HTTPインポート中"

            'Netディレクトリを初期化する
            For Each s As String In IO.Directory.GetFiles(TempFolder)
                IO.File.Delete(s)
            Next

            '更にサブディレクトリも全部削除する
            For Each fpath As String In IO.Directory.GetDirectories(TempFolder)
                ' Only the files directly inside each subfolder are deleted before the subfolder
                ' itself, because Directory.Delete without the recursive flag needs an empty
                ' folder.
                For Each s As String In IO.Directory.GetFiles(fpath)
                    IO.File.Delete(s)
                Next
                IO.Directory.Delete(fpath)
            Next

            If Not Silent Then
                frmSplash.PerformStep()
                frmSplash.Msg = "HTMLファイル保存中・・・"
            End If

            NETLib = New NETLib(Path)
            NETLib.NetFolderPath = CurrentProjectNetFolder

            ' Exit Try leaves without reaching Return True, so after Finally the function returns
            ' its default False.
            If NETLib.GetResponse = False Then
                MsgBox(NETLib.Ex.Message)
                Exit Try
            End If

            ' With ShowOption, InitialSettings sets the options and a False result cancels the
            ' import. Otherwise AllFile alone picks AlinkOnly, which is True when AllFile is
            ' False.
            If ShowOption Then
                If NETLib.InitialSettings() = False Then
                    MsgBox("処理が中断されました")
                    Exit Try
                End If
            Else
                If AllFile Then
                    NETLib.AlinkOnly = False
                Else
                    NETLib.AlinkOnly = True
                End If
            End If


            '無事にコネクトする
            If Not Silent Then
                frmSplash.PerformStep()
                frmSplash.Msg = "HTMLファイル解析中・・・"
            End If

            If NETLib.AnalyzeTemp() = False Then
                ' When AnalyzeTemp fails without setting Ex, a generic message is shown, since
                ' Ex.Message would fail on Nothing.
                If IsNothing(NETLib.Ex) Then
                    MsgBox("ファイルの解析に失敗しました")
                Else
                    MsgBox(NETLib.Ex.Message)
                End If
                Exit Try
            End If

            '上記の動作はウィンドウモードに関わらず共通のため
            '以降からモードにより処理ごとスルーすることとする

            'ノーティファイアイコンのタイトル
            If WindowMode = xbWindowMode.Notify Then
                If Len(NETLib.HTMLInfo(NETLib.Index).Title) = 0 Then
                    NotifyIcon1.Text = "HTTPインポート中"
                Else
                    ' The title is wrapped in 【】 and passed to OmitText with 63, the tooltip
                    ' length NotifyIcon.Text accepts.
                    NotifyIcon1.Text = OmitText("HTTP【" & NETLib.HTMLInfo(NETLib.Index).Title, "】インポート中", 63)
                End If
            End If

            'ここからイメージファイル処理
            If NETLib.ImageExists Then

                'アルバム処理用変数
                Dim AlbumFolder As String = ""
                Dim CatalogFolder As String = ""
                Dim CatalogFile As String

                'プログレスバーの最大値を設定
                If Not Silent Then
                    frmSplash.prgValue = 0
                    ' There is one step per image plus one for post-processing. With 5 images the
                    ' maximum is 6: five steps in the loop and the last one before cleanup.
                    frmSplash.prgMaximum = NETLib.ImageCount + 1
                End If

                'sb1(aReadFile)ループ（イメージファイルのループ）
                ImportFileCount = 0
                Dim xdmat As New Xml.XmlDocument

                AlbumFolder = ""
                CatalogFolder = ""
                CatalogFile = ""

                For i As Integer = 0 To NETLib.ImageCount - 1

                    '一応コントロールの権限を渡す
                    Application.DoEvents()

                    If Not Silent Then
                        frmSplash.PerformStep()
                        frmSplash.Msg = "画像ファイルを保存しています( " _
                            & i + 1 & " / " & NETLib.ImageCount & " )"
                    End If

                    'ノーティファイアイコンのタイトル
                    If WindowMode = xbWindowMode.Notify Then
                        If Len(NETLib.HTMLInfo(NETLib.Index).Title) = 0 Then
                            NotifyIcon1.Text = "HTTPインポート中" _
                                & "( " & i + 1 & " / " & NETLib.ImageCount & " )"
                        Else
                            NotifyIcon1.Text = OmitText("HTTP【" & NETLib.HTMLInfo(NETLib.Index).Title, _
                                "】インポート中" _
                                & "( " & i + 1 & " / " & NETLib.ImageCount & " )", 63)

                        End If
                    End If

                    'イメージファイルをテンポラリフォルダへ保存
                    If NETLib.SaveImage(i, TempFolder) = True Then

                        'アルバム作成
                        If CatalogFile = "" Then
                            ' The album is made only when the first image saves, so an empty
                            ' CatalogFile means no album exists yet. The folder name is the
                            ' current time down to the second, separated by dots.
                            AlbumFolder = Format(Now, "yyyy.MM.dd.HH.mm.ss")
                            CatalogFolder = CurrentProjectLibraryFolder & "/" & AlbumFolder

                            ' Len returns the title's length, which VB treats as True when
                            ' nonzero, so an untitled page uses the folder name as its album name.
                            If Len(NETLib.HTMLInfo(NETLib.Index).Title) Then
                                CreateAlbum(NETLib.HTMLInfo(NETLib.Index).Title, AlbumFolder, "")
                            Else
                                CreateAlbum(AlbumFolder, AlbumFolder, "")
                            End If

                            CatalogFile = CatalogFolder & "/" & "catalog.xif"
                            Dim CatalogEdit As New CatalogEdit(CatalogFile)
                            CatalogEdit.Create()
                            ' The new catalog is loaded into xdmat once. ImportFile adds to this
                            ' same document for each image, and it is written back only after the
                            ' loop.
                            xdmat.Load(CatalogFile)
                        End If

                        ' An image whose import fails is only left uncounted. Its temporary file
                        ' is still deleted, and the shortfall is reported after the loop.
                        Try
                            'イメージファルをコピー
                            If ImportFile(CatalogFolder, NETLib.SavedImagePath, xdmat) Then
                                'カウントアップ
                                ImportFileCount += 1
                            End If
                        Catch ex As Exception

                        End Try

                        'テンポラリイメージ削除
                        IO.File.Delete(NETLib.SavedImagePath)
                    End If
                Next

                ' SaveMainCatalog runs before the album catalog is saved, and the temp folder is
                ' then emptied again so no downloaded files remain.
                If ImportFileCount <> 0 Then
                    '取り込まれた
                    'まずアルバムを作った後に
                    '更にメインカタログを保存する
                    SaveMainCatalog()
                    xdmat.Save(CatalogFile)

                    If Not Silent Then
                        frmSplash.PerformStep()
                        frmSplash.Msg = "後処理中・・・"
                    End If

                    '一時フォルダを初期化してやる
                    'Netディレクトリを初(ry
                    For Each s As String In IO.Directory.GetFiles(TempFolder)
                        IO.File.Delete(s)
                    Next
                    For Each fpath As String In IO.Directory.GetDirectories(TempFolder)
                        For Each s As String In IO.Directory.GetFiles(fpath)
                            IO.File.Delete(s)
                        Next
                        IO.Directory.Delete(fpath)
                    Next
                End If

                ' The shortfall counts images that failed to save or to import. With 10 found and
                ' 7 imported, 3 is reported.
                If ImportFileCount <> NETLib.ImageCount Then
                    'すべてのファイルが取り込めなかった場合

                    'ツールチップモード
                    Select Case WindowMode
                        Case xbWindowMode.Window, _
                            xbWindowMode.Window
                            MsgBox((NETLib.ImageCount - ImportFileCount) & "枚の画像情報が保存出来ませんでした。")
                        Case xbWindowMode.Notify
                            NotifyIcon1.BalloonTipTitle = "エラー"
                            NotifyIcon1.BalloonTipText = (NETLib.ImageCount - ImportFileCount) & "枚の画像情報が保存出来ませんでした。"
                            NotifyIcon1.ShowBalloonTip(500)

                    End Select
                End If
                ' With none imported no album was made, and the rest is skipped.
                If ImportFileCount = 0 Then Exit Try

            Else
                '画像ファイルがなかった場合

                'ツールチップモード
                Select Case WindowMode
                    ' When no images are found only a message is shown, and execution still goes
                    ' on to Return True.
                    Case xbWindowMode.Window, _
                        xbWindowMode.Window
                        MsgBox("画像情報がありません")
                    Case xbWindowMode.Notify
                        NotifyIcon1.BalloonTipTitle = "エラー"
                        NotifyIcon1.BalloonTipText = "画像情報がありません"
                        NotifyIcon1.ShowBalloonTip(500)

                End Select

            End If


            ' Only the imported path and the no-images path reach this point; the paths that Exit
            ' Try skip the tooltip reset.
            NotifyIcon1.Text = "XB"

            Return True

        Catch ex As Exception
            ' In Window mode an exception is swallowed without any message; only Notify mode shows
            ' it in a balloon. The Finally block still runs before False is returned.
            Select Case WindowMode
                Case xbWindowMode.Window, _
                    xbWindowMode.Window
                Case xbWindowMode.Notify
                    NotifyIcon1.BalloonTipTitle = "エラー"
                    NotifyIcon1.BalloonTipText = ex.Message
                    NotifyIcon1.ShowBalloonTip(500)

            End Select
            Return False
        Finally
            NETLib = Nothing
            ' The splash form exists only when not Silent and once it has been created, so it is
            ' closed only then.
            If Not Silent AndAlso frmSplash IsNot Nothing Then
                frmSplash.Close()
                frmSplash.Dispose()
                frmSplash = Nothing
            End If
            Enabled = True
        End Try

        ' This is reached only through Exit Try, since both Return statements leave after Finally.
        ' The form is brought to the front only in Window mode.
        If WindowMode = xbWindowMode.Window OrElse _
            WindowMode = xbWindowMode.Window Then
            Activate()
        End If
    End Function
#End Region

End Class
