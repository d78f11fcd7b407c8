''' <summary>
''' Modal dialog that asks for a project name and a location, then builds a new project folder on
''' disk and exposes its settings file path through ProjectPath. Load resets the inputs, the radio
''' handler toggles the custom-folder controls, and the browse button fills the folder box, while
''' all real work happens in cmdCREATE_Click. That handler validates the name and location, creates
''' the folder and a skeleton ProjectSetting.xpf, and writes default settings into it through
''' WriteConfig. It then sets up the ma, tagkeymap and tagclicker subfolders, each with a list.xif
''' catalog holding one system entry whose FileName matches a timestamped name recorded in the
''' settings. Cancel closes with DialogResult.Cancel and writes nothing.
''' </summary>
Public Class CreateProject : Inherits csDialogBaseForm

#Region "変数"
    ''' <summary>
    ''' Set only in cmdCREATE_Click, after every validation has passed and before the project folder
    ''' is created.
    ''' </summary>
    Dim c_ProjectPath As String
#End Region

#Region "状態アクセスメソッド"
    ''' <summary>
    ''' Full path of the new ProjectSetting.xpf, e.g. "/home/u/Images/Family/ProjectSetting.xpf". It is
    ''' meaningful only when the dialog closed with OK.
    ''' </summary>
    ReadOnly Property ProjectPath As String
        Get
            Return c_ProjectPath
        End Get
    End Property
#End Region

#Region "内部変数操作関数"
    Private Sub InitForm()
        ' Clears both text boxes and selects option 1, so a fresh dialog defaults to creating
        ' under the application, with an empty name that the create handler rejects until it is
        ' filled.
        Me.txtProjectName.Text = ""
        Me.txtCRT_FOLDER.Text = ""
        Me.rdoCRT_FOLDER_OPT_1.Checked = True
    End Sub
#End Region

#Region "Event"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before the form is first shown, so the inputs start blank whatever the designer
        ' left in them.
        InitForm()

    End Sub
#End Region


    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' A form-level KeyDown sees keys aimed at child controls only when KeyPreview is on; then
        ' Enter acts like Tab, moving forward through tab stops, into nested containers, and
        ' wrapping from the last control back to the first.
        If e.KeyCode = Keys.Enter Then Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub cmdCREATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCREATE.Click

        ' Len returns 0 for both an empty string and Nothing, so a blank box stops here before any
        ' file work.
        If Len(txtProjectName.Text) = 0 Then
            MsgBox("プロジェクト名を入力してください")
            ' Every rejection in this handler follows the same pattern: a message, focus back to
            ' the offending box, and a return with nothing created on disk and c_ProjectPath not
            ' yet assigned.
            txtProjectName.Select() : Exit Sub
        End If

        'プロジェクト名が有効かチェック
        If IsValidFileName(txtProjectName.Text) = False Then
            ' The name becomes a folder name, so a name that IsValidFileName rejects never reaches
            ' the path-building steps.
            MsgBox("プロジェクト名に指定出来ない文字が含まれています")
            txtProjectName.Select() : Exit Sub
        End If

        Dim tmpPath As String
        If rdoCRT_FOLDER_OPT_1.Checked Then
            ' An empty prefix makes the final path just the project name, which is relative, so
            ' System.IO resolves it against the process's current directory; for example, "Family"
            ' becomes the folder "Family" holding "Family/ProjectSetting.xpf".
            tmpPath = "" 'アプリケーション配下に作成
        Else
            '指定した場所に作成
            Try
                ' Directory.Exists returns False instead of throwing for an empty, malformed or
                ' inaccessible path, so a blank folder box gets this same message.
                If System.IO.Directory.Exists(txtCRT_FOLDER.Text) = False Then
                    MsgBox("プロジェクトの保存先に指定された場所が不正です")
                    txtCRT_FOLDER.Select() : Exit Sub
                End If

                ' The folder text is used as typed; the only change made to it is the trailing
                ' separator added next.
                tmpPath = txtCRT_FOLDER.Text
                ' Makes sure the name joins as a child folder, e.g. "/home/u/Images" becomes
                ' "/home/u/Images/", then "/home/u/Images/Family". A root like "/" already ends in
                ' "/" and is left alone.
                If Strings.Right(tmpPath, 1) <> "/" Then tmpPath = tmpPath & "/"

            Catch ex As Exception
                ' Any exception raised while checking or preparing the folder text is reported the
                ' same way as a missing folder.
                MsgBox("プロジェクトの保存先に指定された場所が不正です")
                txtCRT_FOLDER.Select() : Exit Sub
            End Try
        End If
        ' Both options converge here, so tmpPath is now the project folder itself, either relative
        ' or under the chosen folder.
        tmpPath = tmpPath & txtProjectName.Text

        '既にプロジェクトが存在しないかチェック
        If System.IO.Directory.Exists(tmpPath) = True Then
            ' The project folder must not exist yet, so an existing folder of that name blocks
            ' creation, and nothing inside it is touched.
            MsgBox("保存先に既に同名のプロジェクト(又はフォルダ)が存在する為、作成できません" & vbCrLf & _
                   "別のプロジェクト名を指定してください")
            txtProjectName.Select() : Exit Sub
        End If
        ' From here on, c_ProjectPath names the settings file inside the new folder; it is
        ' assigned before the folder exists, so every later step can refer to it.
        c_ProjectPath = tmpPath & "/" & "ProjectSetting.xpf"

        '---------------------------------------------------------------------------------------------
        'プロジェクトを作成
        '---------------------------------------------------------------------------------------------
        'ディレクトリを作成
        System.IO.Directory.CreateDirectory(tmpPath)

        '設定ファイルを作成
        If System.IO.File.Exists(c_ProjectPath) = False Then
            ' Writes a minimal configuration/appSettings document with one placeholder key, so the
            ' file exists before the WriteConfig calls below; the folder did not exist a moment
            ' ago, so this branch normally runs.
            Dim objWriter As System.IO.TextWriter = System.IO.File.CreateText(c_ProjectPath)
            objWriter.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
            objWriter.WriteLine("<configuration>")
            objWriter.WriteLine("  <appSettings>")
            objWriter.WriteLine("    <add key=""none"" value=""none"" />")
            objWriter.WriteLine("  </appSettings>")
            objWriter.WriteLine("</configuration>")
            ' File.CreateText keeps the file open until Close, so the file is closed here, before
            ' any of the WriteConfig calls that reuse the same path.
            objWriter.Close()
        End If

        '---------------------------------------------------------------------------------------------
        'プロジェクト情報を生成(書き込み)
        '---------------------------------------------------------------------------------------------
        'プロジェクト名
        WriteConfig(c_ProjectPath, "Project Name", txtProjectName.Text)
        'バージョン
        WriteConfig(c_ProjectPath, "Project Version", Application.ProductVersion.ToString)
        'バージョン(表示用)
        WriteConfig(c_ProjectPath, "Project Readerble Version", "1.8.1.0")
        'Windows隠しファイル表示
        WriteConfig(c_ProjectPath, "Hidden File Disp", "False")
        'フォーム背景色
        WriteConfig(c_ProjectPath, "Form BackColor", "D4D0C8")
        'フォーム前景色
        WriteConfig(c_ProjectPath, "Form ForeColor", "000000")
        'タブ背景色(A)
        WriteConfig(c_ProjectPath, "Tab BackColor A", "808080")
        'タブ中文字色(A)
        WriteConfig(c_ProjectPath, "Tab ForeColor A", "FF0000")
        'ビュワー選択対象色
        WriteConfig(c_ProjectPath, "View Board Target BorderColor", "0000FF")
        'テーマ
        WriteConfig(c_ProjectPath, "theme", "青")
        'メニュー表示設定
        WriteConfig(c_ProjectPath, "Menu Visible", "true")
        'ツリーエリア表示設定
        WriteConfig(c_ProjectPath, "Library Tree Visible", "show_1")
        'ファイル情報表示設定
        WriteConfig(c_ProjectPath, "File Info Visible", "hidden")
        'PCLオプション
        WriteConfig(c_ProjectPath, "View Board Option", "1")
        'PCL1背景色
        WriteConfig(c_ProjectPath, "View Board Option 1 BackColor", "F0F0F0")
        'PCL2背景色1
        WriteConfig(c_ProjectPath, "View Board Option 2 BackColor 1", "000000")
        'PCL2背景色2
        WriteConfig(c_ProjectPath, "View Board Option 2 BackColor 2", "FFFFFF")
        'PCL2方向
        WriteConfig(c_ProjectPath, "View Board Option 2 Cource", "1")
        'PCL3img
        WriteConfig(c_ProjectPath, "View Board Option 3 FilePath", "")
        'PCL4folderpath
        WriteConfig(c_ProjectPath, "View Board Option 4 FolderPath", "")
        'PCL4random
        WriteConfig(c_ProjectPath, "View Board Option 4 Random", True)
        'PCL4refreshtime
        WriteConfig(c_ProjectPath, "View Board Option 4 RefreshTime", 10)
        'PCL余白
        WriteConfig(c_ProjectPath, "View Board Padding", 10)
        'PCL余白上
        WriteConfig(c_ProjectPath, "View Board Padding Top", 10)
        'PCL余白下
        WriteConfig(c_ProjectPath, "View Board Padding Bottom", 10)
        'PCL余白左
        WriteConfig(c_ProjectPath, "View Board Padding Left", 10)
        'PCL余白右
        WriteConfig(c_ProjectPath, "View Board Padding Right", 10)
        'VIEWコントロールオプション
        WriteConfig(c_ProjectPath, "PCL View Board PaintCource Option", 1)
        'VIEWコントロールオプション
        WriteConfig(c_ProjectPath, "PCL View Board DispTiming Option", "item")
        'VIEWコントロールオプション
        WriteConfig(c_ProjectPath, "PCL View Board ImageSource Option", "thumbnail")
        'サムネイルサイズ
        WriteConfig(c_ProjectPath, "PCL Size", 150)
        'サムネイル外余白
        WriteConfig(c_ProjectPath, "PCL Padding", 10)
        'サムネイル外余白上
        WriteConfig(c_ProjectPath, "PCL Padding Top", 10)
        'サムネイル外余白下
        WriteConfig(c_ProjectPath, "PCL Padding Bottom", 10)
        'サムネイル外余白左
        WriteConfig(c_ProjectPath, "PCL Padding Left", 10)
        'サムネイル外余白右
        WriteConfig(c_ProjectPath, "PCL Padding Right", 10)
        'サムネイル間余白
        WriteConfig(c_ProjectPath, "PCL Margin", 10)
        'サムネイル背景色オプション
        WriteConfig(c_ProjectPath, "PCL BackColor Option", "1")
        'サムネイル背景色オプション背景色
        WriteConfig(c_ProjectPath, "PCL BackColor Option 2 BackColor", "FFFFFF")
        '透過処理
        WriteConfig(c_ProjectPath, "PCL BackColor Option 2 Opacity", "false")
        '透過処理
        WriteConfig(c_ProjectPath, "PCL BackColor Option 2 Opacity Value", 100)
        'サムネイル枠線色
        WriteConfig(c_ProjectPath, "PCL BorderColor Option", "2")
        'サムネイル枠線色オプション色
        WriteConfig(c_ProjectPath, "PCL BorderColor Option 2 BackColor", "000000")
        '選択中のサムネイル色
        WriteConfig(c_ProjectPath, "PCL SelectBackColor Option", "2")
        '選択中のサムネイル色背景色
        WriteConfig(c_ProjectPath, "PCL SelectBackColor Option 2 BackColor", "FFC0CB")
        'マウスオーバー中のサムネイル色設定
        WriteConfig(c_ProjectPath, "PCL HighLightColor Option", "2")
        'マウスオーバー中のサムネイル色設定
        WriteConfig(c_ProjectPath, "PCL HighLightColor Option 2 Color", "ADFF2F")
        '枠線色オプション
        WriteConfig(c_ProjectPath, "PCL Image BorderColor Option", "1")
        '枠線色オプション
        WriteConfig(c_ProjectPath, "PCL Image BorderColor Option 2 BackColor", "000000")
        '影付けオプション
        WriteConfig(c_ProjectPath, "PCL DrawShadow Option", "1")
        '影付け深度
        WriteConfig(c_ProjectPath, "PCL DrawShadow Depth", 5)
        '楕円描画オプション
        WriteConfig(c_ProjectPath, "PCL DrawEllipse Option", "0")
        'ミニスライドビュー
        WriteConfig(c_ProjectPath, "PCL MiniSlideView Option", "0")
        'ミニスライドビューサイズ
        WriteConfig(c_ProjectPath, "PCL MiniSlideView Size", "200")
        'ミニスライドビュー更新間隔
        WriteConfig(c_ProjectPath, "PCL MiniSlideView Time", "2")
        'ミニスライドビュー背景色
        WriteConfig(c_ProjectPath, "PCL MiniSlideView BackColor", "FFFFFF")
        '画像及びフォルダ名表示
        WriteConfig(c_ProjectPath, "Disp Object Name", "true")
        'サムネイルにファイル名を表示
        WriteConfig(c_ProjectPath, "Disp Image FileName", "false")
        'サムネイルにファイルサイズを表示
        WriteConfig(c_ProjectPath, "Disp Image Size", "false")
        'サムネイルにタグ情報を表示
        WriteConfig(c_ProjectPath, "Disp Image TagInfo", "false")
        'サムネイルに優先度を表示
        WriteConfig(c_ProjectPath, "Disp Image Priority", "false")
        'タグのキーマップを使用する
        WriteConfig(c_ProjectPath, "Use TagKeymap", "false")
        '表示モード
        WriteConfig(c_ProjectPath, "View Image Disp Option", "normal")
        '全体画像ビュワーの背景色オプション
        WriteConfig(c_ProjectPath, "IMV BackColor Option", "2")
        '全体画像ビュワーの背景色オプション[背景色]
        WriteConfig(c_ProjectPath, "IMV BackColor Option 2 BackColor", "FFFFFF")
        '透過処理
        WriteConfig(c_ProjectPath, "IMV BackColor Option 2 Opacity", "false")
        '透過処理
        WriteConfig(c_ProjectPath, "IMV BackColor Option 2 Opacity Value", 100)
        'イメージビューサムネイルサイズ
        WriteConfig(c_ProjectPath, "IMV Thumbnail Size", "150")
        'ファイルを開く時のアプリ
        WriteConfig(c_ProjectPath, "Open App Option", "1")
        'ファイルを開く時のアプリ(カスタム)
        WriteConfig(c_ProjectPath, "Open App 2 Path", "")
        'ファイルを編集する時のアプリ
        WriteConfig(c_ProjectPath, "Editer App Option", "2")
        'ファイルを編集する時のアプリ(カスタム)
        WriteConfig(c_ProjectPath, "Editer App 2 Path", "mspaint.exe")
        '最大表示件数
        WriteConfig(c_ProjectPath, "DispFile Limit", "True")
        'ライブラリの最大表示件数
        WriteConfig(c_ProjectPath, "DispFile Limit Album", "2048")
        '検索結果の最大表示件数
        WriteConfig(c_ProjectPath, "DispFile Limit Find", "2048")
        'タグコントロールの最大表示件数
        WriteConfig(c_ProjectPath, "DispFile Limit Tag", "2048")
        'ミニアルバムの最大表示件数
        WriteConfig(c_ProjectPath, "DispFile Limit MiniAlbum", "2048")
        '画像縮小アルゴリズム
        WriteConfig(c_ProjectPath, "Image Scale Type", "6")
        'サムネイル一時作成サイズ
        WriteConfig(c_ProjectPath, "Thumbnail Size", "320")
        'サムネイル一時作成画質
        WriteConfig(c_ProjectPath, "Thumbnail Quality", "80")
        'サムネイル一時作成用の縮小アルゴリズム
        WriteConfig(c_ProjectPath, "Thumbnail Scale Type", "4")
        'ファイルの表示と同期させる
        WriteConfig(c_ProjectPath, "File Disp Sync", "2")
        '最終ファイルの項目を太字にする
        WriteConfig(c_ProjectPath, "Disp Last File Mark", "false")
        '表示方法を変更できるようにする XB
        WriteConfig(c_ProjectPath, "Use ViewMode XB Thumbnail", "true")
        '表示方法を変更できるようにする Details
        WriteConfig(c_ProjectPath, "Use ViewMode Win Detail", "true")
        '表示方法を変更できるようにする Tile
        WriteConfig(c_ProjectPath, "Use ViewMode Win Tile", "true")
        'サムネイル文字色
        WriteConfig(c_ProjectPath, "Thumbnail Text ForeColor", "FFFFFF")
        'サムネイル文字影色
        WriteConfig(c_ProjectPath, "Thumbnail Text BackColor", "000000")
        'ビットマップメモリ保持設定
        WriteConfig(c_ProjectPath, "Thumbnail Bitmap Memory", "no_all")

        '選択スタック名
        WriteConfig(c_ProjectPath, "SelectStackName1", "選択スタック1")
        ' The five stack keys differ only in their trailing digit, and each default display name
        ' carries the matching number, so SelectStackName3 gets the name ending in 3.
        WriteConfig(c_ProjectPath, "SelectStackName2", "選択スタック2")
        WriteConfig(c_ProjectPath, "SelectStackName3", "選択スタック3")
        WriteConfig(c_ProjectPath, "SelectStackName4", "選択スタック4")
        WriteConfig(c_ProjectPath, "SelectStackName5", "選択スタック5")

        'コンテキストメニュー オプション
        WriteConfig(c_ProjectPath, "Folder Catalog Create Option", "1")
        WriteConfig(c_ProjectPath, "Folder Thumbnail Create Option", "1")
        WriteConfig(c_ProjectPath, "Folder Catalog Hide Option", "1")

        'プロジェクトフィルター
        WriteConfig(c_ProjectPath, "Use Project Filter", "false")
        'コンテキストメニュー 移動先の表示優先度 個別
        WriteConfig(c_ProjectPath, "Context Option Album Disp Flg", "2")
        'コンテキストメニュー 移動先の表示優先度 階層
        WriteConfig(c_ProjectPath, "Context Option Album Disp Group Flg", "true")

        '最新のアルバムファイル名を取得
        Dim defCurrentMAFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
        ' The name is the current time down to milliseconds in
        ' year.month.day.hour.minute.second.fff form plus .xif. The same string is stored here as
        ' the current ma file and reused below as the catalog entry's FileName, which ties the two
        ' together. ProjectPath returns c_ProjectPath, so the target is the same settings file.
        WriteConfig(ProjectPath, "Current MA FileName", defCurrentMAFileName)

        '全てのアルバムのリストを作成
        If System.IO.Directory.Exists(tmpPath & "/" & "ma") = False Then System.IO.Directory.CreateDirectory(tmpPath & "/" & "ma")
        ' The ma folder is guaranteed by the previous line, so the catalog can be created inside
        ' it.
        Dim listFilePath As String = tmpPath & "/" & "ma/list.xif"
        ' CreateNullCatalog must leave a loadable XML file whose document element is named root;
        ' otherwise Load throws, or Item("root") yields Nothing and RemoveAll fails.
        CreateNullCatalog(listFilePath) 'ファイルを作成
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.Load(listFilePath)
        ' RemoveAll drops every child and attribute of root, so whatever the empty catalog held is
        ' discarded, and the saved list ends up with exactly the one ma element added below.
        xmlDoc.Item("root").RemoveAll()

        'maエレメントを作成
        Dim newElem As System.Xml.XmlElement = xmlDoc.CreateElement("ma")

        Dim newAttr As System.Xml.XmlAttribute
        ' The entry gets four attributes: Name and DisplayName are fixed labels, FileName is the
        ' timestamped name just written to the settings, and Type marks it as a system entry.
        newAttr = xmlDoc.CreateAttribute("Name") : newAttr.Value = "既定のミニアルバム" : newElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("DisplayName") : newAttr.Value = "ホーム" : newElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("FileName") : newAttr.Value = defCurrentMAFileName : newElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("Type") : newAttr.Value = "system" : newElem.Attributes.Append(newAttr)

        'ルートエレメントにelemを入れる
        xmlDoc.Item("root").AppendChild(newElem)

        'ファイルを保存
        xmlDoc.Save(listFilePath)

        '---------------------------------------------------------------------------------------------
        '既定のタグキーマップを設定
        '---------------------------------------------------------------------------------------------
        '最新のタグキーマップファイル名を取得
        Dim defCurrentTagKeymapFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
        ' This timestamp comes from a separate call to Now, so it can differ from the ma name by
        ' some milliseconds or equal it; the two files live in different folders either way.
        WriteConfig(ProjectPath, "Current TagKeymap FileName", defCurrentTagKeymapFileName)

        '既定のタグキーマップを作成
        If System.IO.Directory.Exists(tmpPath & "/" & "tagkeymap") = False Then System.IO.Directory.CreateDirectory(tmpPath & "/" & "tagkeymap")
        ' The copy below reads tagkeymapdef.xaf from this folder, so that file must exist once
        ' CreateDefaultTagKeymapXAF returns, or File.Copy throws.
        CreateDefaultTagKeymapXAF(tmpPath & "/" & "tagkeymap") 'デフォルトのアイテムセットを作成

        If System.IO.File.Exists(tmpPath & "/" & "tagkeymap" & "/" & "tagkeymap.xif") = False Then
            ' When no tagkeymap.xif is present, the default map is duplicated under the
            ' timestamped name recorded in the settings; File.Copy without an overwrite flag
            ' throws if that target already exists.
            System.IO.File.Copy(tmpPath & "/" & "tagkeymap" & "/" & "tagkeymapdef.xaf", tmpPath & "/" & "tagkeymap" & "/" & defCurrentTagKeymapFileName)
        End If

        'タグキーマップのリストを作成
        Dim listTagKeymapFilePath As String = tmpPath & "/" & "tagkeymap/list.xif"
        ' The same load, clear, append and save sequence as the ma catalog, applied here to the
        ' tagkeymap list.
        CreateNullCatalog(listTagKeymapFilePath) 'ファイルを作成
        ' A fresh XmlDocument replaces the previous one, because new elements must be created by
        ' the same document that is loaded and saved.
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(listTagKeymapFilePath)
        xmlDoc.Item("root").RemoveAll()

        'tagkeymapエレメントを作成
        Dim tagkeymapElem As System.Xml.XmlElement = xmlDoc.CreateElement("tk")

        ' The same four-attribute shape as the ma entry, under element tk, with FileName matching
        ' the Current TagKeymap FileName setting.
        newAttr = xmlDoc.CreateAttribute("Name") : newAttr.Value = "既定のタグキーマップ" : tagkeymapElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("DisplayName") : newAttr.Value = "既定のタグキーマップ" : tagkeymapElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("FileName") : newAttr.Value = defCurrentTagKeymapFileName : tagkeymapElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("Type") : newAttr.Value = "system" : tagkeymapElem.Attributes.Append(newAttr)

        'ルートエレメントにelemを入れる
        xmlDoc.Item("root").AppendChild(tagkeymapElem)

        'ファイルを保存
        xmlDoc.Save(listTagKeymapFilePath)

        '---------------------------------------------------------------------------------------------
        '既定のタグ集合を設定
        '---------------------------------------------------------------------------------------------
        '最新のタグクリッカーファイル名を取得
        Dim defCurrentTagClickerFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
        ' A third, separate timestamp from Now, recorded as the current tag clicker file and
        ' reused as its catalog entry's FileName.
        WriteConfig(ProjectPath, "Current TagClicker FileName", defCurrentTagClickerFileName)

        '既定のタグクリッカーを作成
        If System.IO.Directory.Exists(tmpPath & "/" & "tagclicker") = False Then System.IO.Directory.CreateDirectory(tmpPath & "/" & "tagclicker")
        ' The copy below reads tagclickerdef.xaf from this folder, so CreateDefaultTagClickerXAF
        ' must leave that file in place.
        CreateDefaultTagClickerXAF(tmpPath & "/" & "tagclicker") 'デフォルトのアイテムセットを作成

        If System.IO.File.Exists(tmpPath & "/" & "tagclicker" & "/" & "tagclicker.xif") = False Then
            ' Mirrors the tag keymap step: the default set is copied to the timestamped name only
            ' when no tagclicker.xif exists.
            System.IO.File.Copy(tmpPath & "/" & "tagclicker" & "/" & "tagclickerdef.xaf", tmpPath & "/" & "tagclicker" & "/" & defCurrentTagClickerFileName)
        End If

        'タグクリッカーのリストを作成
        Dim listTagClickerFilePath As String = tmpPath & "/" & "tagclicker/list.xif"
        ' The third list.xif is built with the same load, clear, append and save sequence, this
        ' time with element tc.
        CreateNullCatalog(listTagClickerFilePath) 'ファイルを作成
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(listTagClickerFilePath)
        xmlDoc.Item("root").RemoveAll()

        'tagclickerエレメントを作成
        Dim tagclickerElem As System.Xml.XmlElement = xmlDoc.CreateElement("tc")

        newAttr = xmlDoc.CreateAttribute("Name") : newAttr.Value = "既定のタグクリッカー" : tagclickerElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("DisplayName") : newAttr.Value = "既定のタグクリッカー" : tagclickerElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("FileName") : newAttr.Value = defCurrentTagClickerFileName : tagclickerElem.Attributes.Append(newAttr)
        newAttr = xmlDoc.CreateAttribute("Type") : newAttr.Value = "system" : tagclickerElem.Attributes.Append(newAttr)

        'ルートエレメントにelemを入れる
        xmlDoc.Item("root").AppendChild(tagclickerElem)

        'ファイルを保存
        xmlDoc.Save(listTagClickerFilePath)

        ' Reached only after every file above has been written without an exception; the OK result
        ' is what the caller checks before reading ProjectPath.
        MsgBox("プロジェクトが正常に作成されました")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Return
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' Cancel does not modify c_ProjectPath or any file.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Return
    End Sub

    Private Sub rdoCRT_FOLDER_OPT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCRT_FOLDER_OPT_2.CheckedChanged, rdoCRT_FOLDER_OPT_1.CheckedChanged
        ' Both radio buttons share this handler, and CheckedChanged fires on the button being
        ' unchecked as well as the one being checked; Select Case True picks whichever is
        ' currently checked, so both events give the same outcome.
        Select Case True
            Case rdoCRT_FOLDER_OPT_1.Checked
                ' Option 1 creates the project under the application, so the folder box and browse
                ' button are disabled; their text is kept but ignored by the create handler.
                txtCRT_FOLDER.Enabled = False
                cmdCRT_FOLDER_REF.Enabled = False

            Case rdoCRT_FOLDER_OPT_2.Checked
                ' Option 2 is the only case in which cmdCREATE_Click reads the folder text.
                txtCRT_FOLDER.Enabled = True
                cmdCRT_FOLDER_REF.Enabled = True
        End Select
    End Sub

    Private Sub cmdCRT_FOLDER_REF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCRT_FOLDER_REF.Click
        Dim tDialog As New FolderBrowserDialog
        ' Hiding the new-folder button limits the choice to folders that already exist, which
        ' matches the Directory.Exists check in the create handler.
        tDialog.ShowNewFolderButton = False
        If tDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Cancelling the browser keeps the previous folder text.
            txtCRT_FOLDER.Text = tDialog.SelectedPath
        End If
    End Sub
End Class
