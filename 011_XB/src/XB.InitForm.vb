' Prepares the main window for a session with no project open and keeps the status strip in step
' with what is shown. XB_Load reads the licence mode and, if it is not Full, asks through a modal
' dialog; only after that does it call InitForm and then SetWindowMode. InitForm shrinks the form
' to a small fixed window, hides the toolbar and most menus, clears project paths and clipboard
' state, and sets view and filter defaults. It then rebuilds the view board bitmap and finally
' calls LoadSystemSetting to read SystemSetting.cfg and load several lists. SetStatus fills four
' status labels from DisplayMode, DisplayType, TargetIndex and dsCurrentBmp, and uses TrimString
' to shorten long file names.
Imports csCore
Imports csCore.CoreModules
Imports csCore.ExifModules
Imports csCore.ImageModules
Imports csCore.GlobalResource

Imports csCore.CatalogModules
Imports csCore.ProjectEdit
Imports csCore.SearchModules
Imports csCore.FindModules
Imports csCore.ViewModules

Imports csCore.Forms

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "処理中ステータス表示"


    ''' <summary>
    ''' Works in four passes over DisplayMode, one per status label. Each pass reads DisplayType,
    ''' with dsCurrentBmp as the items on show and TargetIndex as the zero-based selected position,
    ''' so those values must be current before this is called.
    ''' </summary>
    Private Sub SetStatus(Optional ByVal DispText As String = "")
        Dim objectName As String = ""
        Dim currentFile As String
        Dim currentFileInfo As String

        Select Case DisplayMode
            '******************************************
            '* ライブラリ表示/タグ表示の場合
            '******************************************
            Case xbDisplayMode.Library, xbDisplayMode.Library
                ' The kind label depends only on DisplayType; a code not listed here leaves
                ' tslOBJECT showing its previous text.
                Select Case DisplayType
                    Case 1, 2
                        tslOBJECT.Text = "アルバム"
                    Case 11, 12
                        tslOBJECT.Text = "タグ"
                    Case 16, 17
                        tslOBJECT.Text = "キュー"
                    Case 21, 22
                        tslOBJECT.Text = "キーワード"
                    Case 81, 82, 83
                        tslOBJECT.Text = "ゴミ箱"
                    Case 34, 35 'タグツリー/タグボード
                        tslOBJECT.Text = "タグツリー"
                    Case 37, 39 'タグリスト/キーワードリスト
                        tslOBJECT.Text = "タグリスト"
                    Case 41, 42 'ミニアルバムの場合
                        tslOBJECT.Text = "ミニアルバム"
                End Select

                '******************************************
                '* ビューボードの場合
                '******************************************
            Case xbDisplayMode.Library
                tslOBJECT.Text = "-----"

        End Select

        '現在処理対象(アルバム/タグ等の名前)
        Select Case DisplayMode
            '******************************************
            '* ライブラリ表示/タグ表示の場合
            '******************************************
            Case xbDisplayMode.Library, xbDisplayMode.Library
                Select Case DisplayType
                    Case 1 'アルバムの場合
                        ' For list views the name comes from the selected row. An empty list and
                        ' an out-of-range TargetIndex give different placeholder texts, and the
                        ' bounds check must come before indexing dsCurrentBmp.
                        If dsCurrentBmp.Count = 0 Then
                            objectName = "(表示アルバム無し)"
                        Else
                            If TargetIndex < 0 OrElse _
                                    dsCurrentBmp.Count - 1 < TargetIndex Then
                                objectName = "(選択アルバム無し)"
                            Else
                                objectName = _
                                    dsCurrentBmp(TargetIndex).FileInfo.AlbumName
                            End If
                        End If
                    Case 2 'アルバムファイル単体表示の場合
                        ' In single-file view, the saved state value is resolved to the album name
                        ' through the library folder and AlbumList. While the list is being shown,
                        ' the state holds no criteria yet, and no name is shown.
                        If Not IsNothing(GetState(2).cr) Then objectName = GetState(2).cr(0).Value

                        ' GetAlbumName runs whether or not a state criterion was found, using the
                        ' library folder and AlbumList to turn the value into the displayed name.
                        objectName = GetAlbumName(CurrentProjectLibraryFolder, AlbumList, objectName)
                    Case 11 'タグの場合
                        If dsCurrentBmp.Count = 0 Then
                            objectName = "(表示タグ無し)"
                        Else
                            If TargetIndex < 0 OrElse _
                                    dsCurrentBmp.Count - 1 < TargetIndex Then
                                objectName = "(選択タグ無し)"
                            Else
                                objectName = dsCurrentBmp(TargetIndex).FileInfo.AlbumName
                            End If
                        End If
                    Case 12 'タグファイル単体表示の場合
                        ' Tag and keyword single-file views show the first criterion value as
                        ' stored, without the name lookup that albums and queues get.
                        If Not IsNothing(GetState(12).cr) Then objectName = GetState(12).cr(0).Value
                    Case 16 'キューの場合
                        If dsCurrentBmp.Count = 0 Then
                            objectName = "(表示キュー無し)"
                        Else
                            If TargetIndex < 0 OrElse _
                                    dsCurrentBmp.Count - 1 < TargetIndex Then
                                objectName = "(選択キュー無し)"
                            Else
                                objectName = dsCurrentBmp(TargetIndex).FileInfo.AlbumName
                            End If
                        End If
                    Case 17 'キューファイル単体表示の場合
                        If Not IsNothing(GetState(17).cr) Then objectName = GetState(17).cr(0).Value

                        ' The queue value is passed through QueueList by GetQueueName before
                        ' display.
                        objectName = GetQueueName(objectName, QueueList)
                    Case 21 'キーワードの場合
                        If dsCurrentBmp.Count = 0 Then
                            objectName = "(表示キーワード無し)"
                        Else
                            If TargetIndex < 0 OrElse _
                                    dsCurrentBmp.Count - 1 < TargetIndex Then
                                objectName = "(選択キーワード無し)"
                            Else
                                objectName = dsCurrentBmp(TargetIndex).FileInfo.AlbumName
                            End If
                        End If
                    Case 22 'キーワードファイル単体表示の場合
                        If Not IsNothing(GetState(22).cr) Then objectName = GetState(22).cr(0).Value
                    Case 81, 82, 83 'ゴミ箱の場合
                        objectName = "----------"
                    Case 34, 35 'タグツリー/タグボードの場合
                        objectName = "----------"
                    Case 37, 39 'タグリスト/キーワードリストの場合
                        objectName = "----------"
                    Case 41, 42 'ミニアルバムの場合
                        objectName = "----------"
                End Select

                '******************************************
                '* ビューボードの場合
                '******************************************
            Case xbDisplayMode.Library
                objectName = "----------"
        End Select
        ' objectName starts empty, so a DisplayType matched by no case clears the label.
        tslOBJECT_NAME.Text = objectName

        '個数の場合
        currentFile = ""
        Select Case DisplayMode
            Case xbDisplayMode.Library, xbDisplayMode.Library
                ' TargetIndex is zero-based, so 1 is added for display. For example, TargetIndex 4
                ' in a list of 1234 items with 3 selected shows "5 / 1,234(3)"; a TargetIndex of
                ' -1 shows "0 / 1,234".
                currentFile = Format$(TargetIndex + 1, "#,##0") & " / " & Format$(dsCurrentBmp.Count, "#,##0")
                ' The bracketed selection count is added only when SelectedItemCount is nonzero.
                If SelectedItemCount <> 0 Then
                    currentFile &= "(" & Format$(SelectedItemCount, "#,##0") & ")"
                End If
            Case xbDisplayMode.Library
                currentFile = "----------"
        End Select
        tslOBJECT_COUNT.Text = currentFile

        currentFileInfo = ""
        Select Case DisplayMode
            '******************************************
            '* ライブラリ表示/タグ表示の場合
            '******************************************
            Case xbDisplayMode.Library, xbDisplayMode.Library
                ' The same two bounds checks as in the name pass guard the With block that reads
                ' dsCurrentBmp(TargetIndex).
                If dsCurrentBmp.Count = 0 Then
                    currentFileInfo = "(----------)"
                Else
                    If TargetIndex < 0 OrElse _
                        dsCurrentBmp.Count - 1 < TargetIndex Then
                        currentFileInfo = "(----------)"
                    Else
                        With dsCurrentBmp(TargetIndex)
                            '現在実行対象ファイル
                            Select Case DisplayType
                                Case 1 'アルバムの場合
                                    ' For album lists the image count comes from AlbumList, found
                                    ' by the album id of the selected row. Tags and keywords below
                                    ' look their counts up by the row's Text instead.
                                    With AlbumList(GetAlbumIndex(AlbumList, .FileInfo.AlbumId))
                                        currentFileInfo = "( " & Format$(.Count, "#,##0") & " 枚 )"
                                    End With
                                Case 11 'タグの場合
                                    With TagList(GetTagInfoIndex(.Text, TagList))
                                        currentFileInfo = "( " & Format$(.Count, "#,##0") & " 枚 )"
                                    End With
                                Case 21 'キーワードの場合
                                    With KeywordList(GetKeywordInfoIndex(.Text, KeywordList))
                                        currentFileInfo = "( " & Format$(.Count, "#,##0") & " 枚 )"
                                    End With
                                Case 2 'アルバムファイル単体表示の場合
                                    Dim wkTrimLen As Integer
                                    With Me
                                        ' The name is trimmed to fit the form width. A 640-pixel
                                        ' form keeps 20 characters, an 800-pixel form keeps 40,
                                        ' and anything wider than 1024 keeps 100.
                                        If .Width <= 640 Then
                                            wkTrimLen = 20
                                        ElseIf .Width <= 1024 Then
                                            wkTrimLen = 40
                                        Else
                                            wkTrimLen = 100
                                        End If
                                    End With
                                    ' Produces text such as "name ( 1920 x 1080 )(size)", where
                                    ' the size text comes from GetFormatFileSize.
                                    currentFileInfo = TrimString(.FileInfo.FileName, wkTrimLen, 5) & " ( " & .FileInfo.Width & " x " & .FileInfo.Height & " )(" & GetFormatFileSize(.FileInfo.FileSize) & ")"
                                ' Uses the same width rule and format as the album single-file
                                ' view, for the other single-file view codes including 42.
                                Case 12, 17, 22, 42 'タグ/キュー/キーワード/ミニアルバムファイル単体表示の場合
                                    Dim wkTrimLen As Integer
                                    With Me
                                        If .Width <= 640 Then
                                            wkTrimLen = 20
                                        ElseIf .Width <= 1024 Then
                                            wkTrimLen = 40
                                        Else
                                            wkTrimLen = 100
                                        End If
                                    End With
                                    currentFileInfo = TrimString(.FileInfo.FileName, wkTrimLen, 5) & " ( " & .FileInfo.Width & " x " & .FileInfo.Height & " )(" & GetFormatFileSize(.FileInfo.FileSize) & ")"

                                Case Else
                                    currentFileInfo = "(----------)"
                            End Select
                        End With
                    End If
                End If

                '******************************************
                '* ビューボードの場合
                '******************************************
            Case xbDisplayMode.Library
                currentFileInfo = "----------"
        End Select
        tslFILEINFO.Text = currentFileInfo
    End Sub
    ''' <summary>
    ''' Shortens a long name by keeping both its start and its end around an ellipsis. A Value no
    ''' longer than Length is returned unchanged.
    ''' </summary>
    Private Function TrimString(ByVal Value As String, ByVal Length As Integer, ByVal RightLength As Integer) As String
        If Len(Value) > Length Then
            ' Keeps the first Length - RightLength - 3 characters, then "...", then the last
            ' RightLength, so the result is Length characters. A 30-character name with Length 20
            ' and RightLength 5 keeps characters 1 to 12, "..." and characters 26 to 30.
            Return Mid$(Value, 1, Length - RightLength - 3) & "..." & Strings.Right(Value, RightLength)
        Else
            Return Value
        End If
    End Function
#End Region

    ''' <summary>
    ''' Start of a session: no project is open, and the form is a plain window.
    ''' </summary>
    Private Sub XB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The licence check: Full only with a valid License.xlf, else the licence dialog decides.
        Dim objLicense As New LicenseLib("SystemSetting.cfg")
        ' LicenseLib is given the settings file name; the mode it reports decides whether the
        ' licence dialog is needed.
        objLicense.GetLicense()
        LicenseMode = objLicense.LicenseMode
        If LicenseMode <> xbLicenseMode.Full Then
            Dim frmLicense As New LicenseInputForm("SystemSetting.cfg")
            ' The dialog is modal, and the mode it reports after closing replaces the one read
            ' from the settings.
            frmLicense.ShowDialog()
            LicenseMode = frmLicense.LicenseMode
            ' 閉じる: the program ends without saving (Form_FormClosing's None branch).
            If LicenseMode = xbLicenseMode.None Then
                ' Exit Sub follows Close so that InitForm and SetWindowMode do not run on a form
                ' that is closing.
                Me.Close()
                Exit Sub
            End If
        End If
        ' InitForm resets the form first, and SetWindowMode is applied to that reset state.
        InitForm()
        SetWindowMode(xbWindowMode.Window)
    End Sub

    Private Sub InitForm()
        ' Processing is True while the tab and display changes below run. It is set back to False
        ' before the view button handlers are called, and again at the end.
        Processing = True

        SetFormText("")
        Me.WindowState = FormWindowState.Normal
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Minimum, maximum and current size are all 150 x 60, so the window stays at that size
        ' until other code changes these limits.
        Me.MinimumSize = New Size(150, 60)
        Me.MaximumSize = New Size(150, 60)
        Me.Size = New Size(150, 60)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        ' Centres the window on the primary screen. On a 1920 x 1080 screen, Left is (1920 - 150)
        ' / 2 = 885 and Top is (1080 - 60) / 2 = 510.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

        'ツールバーを隠す
        ToolStrip1.Visible = False

        'メニュー調整
        mnuCLOSEPROJECT.Enabled = False
        mnuFILE_PRINT.Enabled = False
        mnuMENU_EDIT.Visible = False
        mnuDISP.Visible = False
        mnuMODE.Visible = False
        mnuTOOL.Visible = False
        mnuWINDOW.Visible = False

        'TabControl1
        TabControl1.SelectedIndex = 0

        '***************************************************
        '* ライブラリタブを調整する
        '***************************************************
        'ライブラリタブコントロールを触る
        'DisplayMode設定前にDisplayTypeが防がれるように、
        'Enabled設定前にDisplayType設定
        With Me
            .DisplayType = 0
            .tabLIBRARY.Enabled = False
            ' Each page of tabLIBRARY, and then of tabTAG, is selected once in turn before the
            ' first page is selected again, so both controls end on their first page.
            .tabLIBRARY.SelectedIndex = 0
            .tabLIBRARY.SelectedIndex = 1
            .tabLIBRARY.SelectedIndex = 2
            .tabLIBRARY.SelectedIndex = 3
            .tabLIBRARY.SelectedIndex = 0

            .tabTAG.SelectedIndex = 0
            .tabTAG.SelectedIndex = 1
            .tabTAG.SelectedIndex = 0

            .trvLIBRARY.ExpandAll()

            'ミニアルバムタブを調整する
            .trvMINIALBUM.Nodes.Clear()
            ' The mini album tree fills its tab page except for the bottom 31 pixels.
            .trvMINIALBUM.Size = New Size(.tapMINIALBUM.Width, .tapMINIALBUM.Height - 31)
            ' Only the config button is visible. Of the hidden buttons, the folder and mini album
            ' create buttons are left enabled, while update, copy, delete, all move buttons and
            ' cmdEXEC are disabled.
            .cmdMACONFIG.Visible = True
            .cmdMASETTING.Visible = False
            .cmdMAFOLDERCRT.Visible = False
            .cmdMAMINIALBUMCRT.Visible = False
            .cmdMAMINIALBUMUPD.Visible = False
            .cmdMAMINIALBUMCOPY.Visible = False
            .cmdMAMINIALBUMDEL.Visible = False
            .cmdMAMOVEUP.Visible = False
            .cmdMAMOVEUP2.Visible = False
            .cmdMAMOVEUP3.Visible = False
            .cmdMAMOVEDOWN.Visible = False
            .cmdMAMOVEDOWN2.Visible = False
            .cmdMAMOVEDOWN3.Visible = False
            .cmdMAFOLDERCRT.Enabled = True
            .cmdMAMINIALBUMCRT.Enabled = True
            .cmdMAMINIALBUMUPD.Enabled = False
            .cmdMAMINIALBUMCOPY.Enabled = False
            .cmdMAMINIALBUMDEL.Enabled = False
            .cmdMAMOVEUP.Enabled = False
            .cmdMAMOVEUP2.Enabled = False
            .cmdMAMOVEUP3.Enabled = False
            .cmdMAMOVEDOWN.Enabled = False
            .cmdMAMOVEDOWN2.Enabled = False
            .cmdMAMOVEDOWN3.Enabled = False
            .cmdEXEC.Enabled = False
        End With

        ' The toolbar height and the two container widths are stored as they are set at this
        ' point, before the display mode change below.
        MainToolBarHeight = pnlTOOL.Height

        '横幅を記憶
        LeftContainerWidth = pnlMAIN.Width
        RightContainerWidth = pnlFILEINFO.Width

        DisplayMode = -1
        ChangeDisplayMode(xbDisplayMode.None)

        'パネルの調整

        ClearDispFileInfo()

        'プロジェクトパス等
        CurrentProjectPath = "" 'プロジェクトパス
        ' The project path, name and every folder field below are cleared.
        CurrentProjectFolder = "" 'プロジェクトフォルダ
        CurrentProjectName = "" 'プロジェクト名
        CurrentProjectDataFolder = "" 'プロジェクトデータフォルダ
        CurrentProjectFilterFolder = "" 'プロジェクトフィルタフォルダ
        CurrentProjectHashFolder = "" 'プロジェクトハッシュフォルダ
        CurrentProjectTagKeymapFolder = "" 'プロジェクトタグキーマップフォルダ
        CurrentProjectTagClickerFolder = "" 'プロジェクトタグクリッカーフォルダ
        CurrentProjectLibraryFolder = "" 'プロジェクトライブラリフォルダ
        CurrentProjectLinkFolder = "" 'プロジェクトリンクフォルダ
        CurrentProjectMaFolder = "" 'プロジェクトミニアルバムフォルダ
        CurrentProjectTemporaryFolder = "" 'プロジェクトテンポラリフォルダ
        CurrentProjectThumbFolder = "" 'サムネイルフォルダ
        CurrentProjectIndexFolder = "" 'プロジェクトインデックスフォルダ
        CurrentProjectNetFolder = "" 'プロジェクト別ネットフォルダ
        CurrentProjectSettingFolder = "" 'プロジェクト別設定フォルダ
        CurrentProjectTrushFolder = ""
        CurrentProjectUnknownFolder = "" 'プロジェクト別未分類フォルダ
        tslOBJECT.Text = "" '処理中対象
        tslOBJECT_NAME.Text = "" '処理中対象(内容)
        tslOBJECT_COUNT.Text = "" '処理件数
        tslFILEINFO.Text = "" '処理中ファイル
        'イベントの実行可否
        Processing = False
        Suspend = False
        ExitEvents = False
        'クリップボード
        SelectedItem = New Hashtable() 'クリップボードは空
        SelectedItemCount = 0 'クリップボードの個数は0
        '(クリップボードのファイル単位状態退避)
        hasDispState = New Hashtable()

        ' A value of -1 marks no clicked point and no clicked index on the view board.
        ViewBoardClickedPoint.X = -1
        ViewBoardClickedPoint.Y = -1
        ViewBoardClickedIndex = -1

        'initialize:View
        Call tsbVIEWCHANGE_THUMBNAIL_Click(Nothing, Nothing)
        ' The view button handlers are called directly with Nothing as sender and arguments.
        ' Thumbnail, detail, tile and thumbnail again each run once, which leaves thumbnail view
        ' active.
        Call tsbVIEWCHANGE_DETAIL_Click(Nothing, Nothing)
        Call tsbVIEWCHANGE_TILE_Click(Nothing, Nothing)
        Call tsbVIEWCHANGE_THUMBNAIL_Click(Nothing, Nothing)

        'initialize:Filter
        isAllFilters_Tag = True '//タグ
        ' Tag, file name, extension, width, height, keyword and hash filters start on, with tag
        ' marking set to "M". Tag count, album name and file size filters start off.
        isAllFilters_Tag_Mark = "M" '//タグの対象マーク
        isAllFilters_TagCount = False '//タグ数

        isAllFilters_FileName = True '//ファイル名
        isAllFilters_AlbumName = False
        isAllFilters_Extension = True
        isAllFilters_FileSize = False
        isAllFilters_Width = True
        isAllFilters_Height = True
        isAllFilters_Keyword = True
        isAllFilters_Hash = True

        'initialize:UpdateList
        UseUpdateStack = False
        ' The update stack starts as a new empty list with UseUpdateStack False.
        UpdateStack = New System.Collections.Generic.List(Of UpdateStackInfo)

        'イメージ退避場所
        ImageClose(ExifImg)
        ' The previous ExifImg is closed before a new bitmap is loaded from the embedded resource
        ' "XB.exif.jpg" in the running assembly.
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ExifImg = New System.Drawing.Bitmap(asm.GetManifestResourceStream("XB.exif.jpg"))

        '表示関連
        PictureInterpolationMode = DrawingModules.GetInterpolationMode("")
        PictureQualityMode = DrawingModules.GetQualityMode("")
        ' Pictures and thumbnails get their interpolation and quality modes from the same two
        ' calls with the same argument, so both start with matching settings.
        ThumbnailInterpolationMode = DrawingModules.GetInterpolationMode("")
        ThumbnailQualityMode = DrawingModules.GetQualityMode("")

        'ビューボードクリア
        ImageClose(CurrentViewBoardBitmap)
        ImageClose(CurrentBackGroundBitmap)
        ImageClose(ProjectViewBoardBitmap)

        '現在のビューボードビットマップを作成
        Dim gr As System.Drawing.Graphics
        ' The view board bitmap is created at the panel's current size and filled with the system
        ' control colour. The brush is released by Using, and the Graphics object is disposed
        ' explicitly afterwards.
        CurrentViewBoardBitmap = New System.Drawing.Bitmap(pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)
        gr = Graphics.FromImage(CurrentViewBoardBitmap)
        Using br As New SolidBrush(SystemColors.Control)
            gr.FillRectangle(br, 0, 0, pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)
        End Using
        gr.Dispose()

        ' Settings are read after every default above is in place, just before the form is
        ' refreshed.
        LoadSystemSetting()

        Me.Refresh()

        Processing = False
    End Sub

    Private Sub LoadSystemSetting()
        SystemThemePath = "themes"

        ' The File Select Option value is stored exactly as read, with no check.
        FileSelectOption = CatalogModules.ReadConfig("SystemSetting.cfg", "File Select Option")

        'Middle Button Action
        Dim middlebuttonClick As String = CatalogModules.ReadConfig("SystemSetting.cfg", "Middle Button Action")
        ' Only "tasktray" and "minimize" are kept as they are; any other value read becomes
        ' "none".
        Select Case middlebuttonClick
            Case "tasktray"
                MiddleButtonClickActionFlg = "tasktray"
            Case "minimize"
                MiddleButtonClickActionFlg = "minimize"
            Case Else
                MiddleButtonClickActionFlg = "none"
        End Select

        ' Loads the Exif data first, then the managed image types, archiver types and keyboard
        ' map, in that order.
        iExifLoad()
        ManagedImageTypeListLoad()
        LoadArchiverTypeListLoad()
        KeyboardMapLoad()
    End Sub

End Class
