Imports csCore.CoreModules
Imports csCore.CatalogModules
Imports csCore.ModulesXAF
Imports System.IO
Imports System.String
Imports XB.Module_Main

Public Class UpgradeClass_1700

  Private c_owner As Form

  Private c_MSG As String
  Public ReadOnly Property MSG As String
    Get
      MSG = c_MSG
    End Get
  End Property

  Private c_ProjectPath As String   '開いているプロジェクトのパス
  Private ProjectFolder As String
  Private DataFolderPath As String
  Private LibraryFolderPath As String
  Private TagClickerFolderPath As String

  ''' <summary>
  ''' Must be set before UpgradeProject, since TagClickerFolderPath comes from it.
  ''' </summary>
  Public Property ProjectPath As String
    Set(ByVal value As String)

      c_ProjectPath = value

      ' The path must contain a path separator, and the folder is everything before the last one, so
      ' C:\p\a.xif gives C:\p. With no path separator the length becomes -1 and Mid throws.
      ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
      DataFolderPath = ProjectFolder & "/data"
      LibraryFolderPath = ProjectFolder & "/library"
      TagClickerFolderPath = ProjectFolder & "/tagclicker"

    End Set

    Get
      ProjectPath = c_ProjectPath
    End Get

  End Property

  Public Sub New(ByVal frm As Form)

    c_owner = frm

  End Sub

  ''' <summary>
  ''' Created and disposed inside each UpgradeProject call.
  ''' </summary>
  Private frmSplash As csCore.SplashForm

  Public Function UpgradeProject() As Boolean

    frmSplash = Nothing

    Try
      frmSplash = New csCore.SplashForm
      frmSplash.prgValue = 0 : frmSplash.prgMaximum = 2
      frmSplash.Text = "プロジェクトをアップデート中"
      frmSplash.Msg = "プロジェクトをアップデート中"

      frmSplash.Show(c_owner) : frmSplash.PerformStep()

      'タグクリッカーフォルダパス
      frmSplash.prgValue = 0 : frmSplash.prgMaximum = 1
      Call csCore.ModulesXAF.CreateDefaultTagClickerXAF(TagClickerFolderPath)
      ' File.Copy throws if the target exists, so it runs only when tagclicker.xaf is missing, and
      ' tagclickerdef.xaf remains as the copy's source.
      If Not File.Exists(TagClickerFolderPath & "/tagclicker.xaf") Then
        File.Copy(TagClickerFolderPath & "/tagclickerdef.xaf", TagClickerFolderPath & "/tagclicker.xaf")
      End If

      '受け取ったタグクリッカーは無条件で現在のタグクリッカーとして設定する

      Dim FileName As String '新しいタグクリッカー設定ファイル名
      ' Year-to-millisecond timestamp; the renamed file gets .xif, not .xaf, and Rename throws if
      ' the source is missing or the target exists.
      FileName = Strings.Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"

      'タグクリッカーファイルをファイル名にしてリネーム
      Rename(TagClickerFolderPath & "/tagclicker.xaf", TagClickerFolderPath & "/" & FileName)

      'タグクリッカーの設定
      csCore.CatalogModules.WriteConfig(Me.ProjectPath, "Current TagClicker FileName", FileName)

      'タグクリッカーリストファイルの更新------------------------------------------

      Dim TagClickerListPath As String
      Dim XDoc As System.Xml.XmlDocument
      Dim XEl As System.Xml.XmlElement
      Dim XAtr As System.Xml.XmlAttribute

      TagClickerListPath = TagClickerFolderPath & "/list.xif"

      ' Load needs a file at this path, and RemoveAll throws unless the file has a root element.
      Call csCore.CoreModules.CreateNullCatalog(TagClickerListPath)

      XDoc = New System.Xml.XmlDocument
      XDoc.XmlResolver = Nothing
      XDoc.Load(TagClickerListPath)
      ' Removes root's children and attributes, so the list holds only the entry appended below.
      XDoc.Item("root").RemoveAll()

      XEl = XDoc.CreateElement("tc")

      XAtr = XDoc.CreateAttribute("Name")
      XAtr.Value = "既定のタグクリッカー"
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("DisplayName")
      XAtr.Value = "既定のタグクリッカー"
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("FileName")
      ' Matches the name stored under "Current TagClicker FileName".
      XAtr.Value = FileName
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("Type")
      XAtr.Value = "system"
      XEl.Attributes.Append(XAtr)

      XDoc.Item("root").AppendChild(XEl)

      XDoc.Save(TagClickerListPath)

      '----------------------------------------------------------------------------

      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Version", "1.7.0.0")
      ' Since these come after the tag clicker steps, the version changes only when those steps
      ' all succeed.
      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Readerble Version", "1.7.0.0")

      'メッセージ構築
      c_MSG = ""
      c_MSG &= vbCrLf
      c_MSG &= "【 Ver.1.7.0.0 での変更点 】" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　○仕様の変更" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　　・タグ設定のマウスクリック制御対応" & vbCrLf
      c_MSG &= vbCrLf

      Return True

    Catch ex As Exception
      ' Changes made before the exception are not undone.
      Return False

    Finally
      ' Closes and disposes the form whether the upgrade succeeded or failed.
      If Not IsNothing(frmSplash) Then
        frmSplash.Close() : frmSplash.Dispose()
        frmSplash = Nothing
      End If
    End Try

  End Function

End Class
