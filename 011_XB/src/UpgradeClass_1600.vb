Imports csCore.CoreModules
Imports csCore.CatalogModules
Imports csCore.ModulesXAF
Imports System.IO
Imports System.String
Imports XB.Module_Main

Public Class UpgradeClass_1600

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
  Private TagKeymapFolderPath As String

  ''' <summary>
  ''' Must be set before UpgradeProject, since TagKeymapFolderPath is derived here.
  ''' </summary>
  Public Property ProjectPath As String
    Set(ByVal value As String)

      c_ProjectPath = value

      ' The path must contain a path separator, and the folder is everything before the last one, so
      ' C:\p\a.xif gives C:\p. With no path separator the length becomes -1 and Mid throws.
      ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
      DataFolderPath = ProjectFolder & "/data"
      LibraryFolderPath = ProjectFolder & "/library"
      TagKeymapFolderPath = ProjectFolder & "/tagkeymap"

    End Set

    Get
      ProjectPath = c_ProjectPath
    End Get

  End Property

  Public Sub New(ByVal frm As Form)

    c_owner = frm

  End Sub

  ''' <summary>
  ''' Exists only while UpgradeProject runs.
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

      'キーマップフォルダパス
      frmSplash.prgValue = 0 : frmSplash.prgMaximum = 1
      Call csCore.ModulesXAF.CreateDefaultTagKeymapXAF(TagKeymapFolderPath)
      ' File.Copy throws when the target exists, so the copy runs only when tagkeymap.xaf is
      ' missing; tagkeymapdef.xaf itself stays in place, and only the copy is renamed below.
      If Not File.Exists(TagKeymapFolderPath & "/tagkeymap.xaf") Then
        File.Copy(TagKeymapFolderPath & "/tagkeymapdef.xaf", TagKeymapFolderPath & "/tagkeymap.xaf")
      End If

      '受け取ったタグキーマップは無条件で現在のタグキーマップとして設定する

      Dim FileName As String '新しいタグキーマップ設定ファイル名
      ' The name holds the time from year down to milliseconds, and the renamed keymap takes the
      ' .xif extension rather than .xaf; Rename throws if the source is missing or the target
      ' exists.
      FileName = Strings.Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"

      'タグキーマップファイルをファイル名にしてリネーム
      Rename(TagKeymapFolderPath & "/tagkeymap.xaf", TagKeymapFolderPath & "/" & FileName)

      'タグキーマップの設定
      csCore.CatalogModules.WriteConfig(Me.ProjectPath, "Current TagKeymap FileName", FileName)

      'キーマップリストファイルの更新------------------------------------------

      Dim TagKeymapListPath As String
      Dim XDoc As System.Xml.XmlDocument
      Dim XEl As System.Xml.XmlElement
      Dim XAtr As System.Xml.XmlAttribute

      TagKeymapListPath = TagKeymapFolderPath & "/list.xif"

      ' Load below needs a file at this path, and RemoveAll throws if the file has no root
      ' element.
      Call csCore.CoreModules.CreateNullCatalog(TagKeymapListPath)

      XDoc = New System.Xml.XmlDocument
      XDoc.XmlResolver = Nothing
      XDoc.Load(TagKeymapListPath)
      ' Clears root's children and attributes, so the list ends up with exactly the one entry
      ' appended below.
      XDoc.Item("root").RemoveAll()

      XEl = XDoc.CreateElement("tk")

      XAtr = XDoc.CreateAttribute("Name")
      XAtr.Value = "既定のタグキーマップ"
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("DisplayName")
      XAtr.Value = "既定のタグキーマップ"
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("FileName")
      ' The same name written to "Current TagKeymap FileName", keeping config and list in step.
      XAtr.Value = FileName
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("Type")
      XAtr.Value = "system"
      XEl.Attributes.Append(XAtr)

      XDoc.Item("root").AppendChild(XEl)

      XDoc.Save(TagKeymapListPath)

      '------------------------------------------------------------------------

      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Version", "1.6.0.0")
      ' Because these writes come after the keymap steps, the version advances only if those steps
      ' all succeeded.
      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Readerble Version", "1.6.0.0")

      'メッセージ構築
      c_MSG = ""
      c_MSG &= vbCrLf
      c_MSG &= "【 Ver.1.6.0.0 での変更点 】" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　○仕様の変更" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　　・タグ設定のキーマップ制御対応" & vbCrLf
      c_MSG &= vbCrLf

      Return True

    Catch ex As Exception
      ' Files and settings changed before the exception are left as they are.
      Return False

    Finally
      ' Closes and disposes the form on both success and failure.
      If Not IsNothing(frmSplash) Then
        frmSplash.Close() : frmSplash.Dispose()
        frmSplash = Nothing
      End If
    End Try

  End Function

End Class
