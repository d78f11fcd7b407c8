' Upgrades an opened project's files to format 1.2.2.0. The caller first sets ProjectPath, which
' derives the project's subfolder paths. UpgradeProject then shows a progress form over the owner
' form, renames ma/ma.xif to a time-stamped name, records that name in the project config,
' rebuilds ma/list.xif with one system entry pointing at it, and writes the new version numbers.
' On success it fills MSG with a change note and returns True; any exception returns False.
' LibraryUpd rewrites Exif values in each library subfolder's catalog.xif and writes to the
' progress form that UpgradeProject creates.
Imports csCore.CoreModules
Imports csCore.CatalogModules
Imports csCore.ModulesXAF
Imports System.IO
Imports System.String
Imports XB.Module_Main

Public Class UpgradeClass_1220

  ''' <summary>
  ''' Owner window for the progress form; set once by the constructor.
  ''' </summary>
  Private c_owner As Form

  ''' <summary>
  ''' Assigned only when UpgradeProject reaches its end, so after a failed run MSG keeps its earlier
  ''' value, Nothing on a fresh instance.
  ''' </summary>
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
  Private MAFolderPath As String

  ''' <summary>
  ''' Must be set before UpgradeProject, because every folder path the upgrade touches is derived
  ''' here and stays Nothing until then.
  ''' </summary>
  Public Property ProjectPath As String
    Set(ByVal value As String)

      c_ProjectPath = value

      ' The path must contain a path separator, and the folder is everything before the last one, so
      ' C:\p\a.xif gives C:\p. With no path separator Mid gets length -1 and throws.
      ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
      DataFolderPath = ProjectFolder & "/data"
      LibraryFolderPath = ProjectFolder & "/library"
      MAFolderPath = ProjectFolder & "/ma"

    End Set

    Get
      ProjectPath = c_ProjectPath
    End Get

  End Property

  Public Sub New(ByVal frm As Form)

    c_owner = frm

  End Sub

  ''' <summary>
  ''' Lives only during UpgradeProject; its Finally block disposes it and sets it back to Nothing.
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

      'ミニアルバムフォルダパス
      frmSplash.prgValue = 0 : frmSplash.prgMaximum = 1

      '受け取ったミニアルバムは無条件で現在のミニアルバムとして設定する

      Dim FileName As String '新しいミニアルバム設定ファイル名
      ' The name holds the current time from year down to milliseconds, year first, so names sort
      ' in time order as text; the VB Rename below throws if ma.xif is missing or the new name
      ' exists, and the Catch then returns False before the config is pointed at the new name.
      FileName = Strings.Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"


      'ミニアルバムファイルをファイル名にしてリネーム
      Rename(MAFolderPath & "/ma.xif", MAFolderPath & "/" & FileName)

      'ミニアルバムの設定
      csCore.CatalogModules.WriteConfig(Me.ProjectPath, "Current MA FileName", FileName)

      'ミニアルバムリストファイルの更新------------------------------------------

      Dim MAListPath As String
      Dim XDoc As System.Xml.XmlDocument
      Dim XEl As System.Xml.XmlElement
      Dim XAtr As System.Xml.XmlAttribute

      MAListPath = MAFolderPath & "/list.xif"

      ' Runs before Load, which needs a file at this path; Item("root") must also find a root
      ' element or RemoveAll throws.
      Call csCore.CoreModules.CreateNullCatalog(MAListPath)

      XDoc = New System.Xml.XmlDocument
      ' With no resolver, Load does not fetch external DTDs or entities that the file refers to.
      XDoc.XmlResolver = Nothing
      XDoc.Load(MAListPath)
      ' RemoveAll drops every child and attribute of root, so a list that held three entries ends
      ' with only the one system entry added below.
      XDoc.Item("root").RemoveAll()

      XEl = XDoc.CreateElement("ma")

      XAtr = XDoc.CreateAttribute("Name")
      XAtr.Value = "既定のミニアルバム"
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("DisplayName")
      XAtr.Value = "ホーム"
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("FileName")
      ' The same name written to "Current MA FileName", so the config and the list refer to one
      ' file.
      XAtr.Value = FileName
      XEl.Attributes.Append(XAtr)
      XAtr = XDoc.CreateAttribute("Type")
      XAtr.Value = "system"
      XEl.Attributes.Append(XAtr)

      XDoc.Item("root").AppendChild(XEl)

      XDoc.Save(MAListPath)

      '----------------------------------------------------------------------------

      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Version", "1.2.2.0")
      ' These version writes come after the rename and the list rewrite, so if either throws the
      ' project keeps its old version.
      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Readerble Version", "1.2.2.0")

      'メッセージ構築
      c_MSG = ""
      ' The note is built only here, after every step has succeeded.
      c_MSG &= vbCrLf
      c_MSG &= "【 Ver.1.2.2.0 での変更点 】" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　○仕様の変更" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　　・ミニアルバムに関する機能追加の為の仕様変更" & vbCrLf
      c_MSG &= vbCrLf

      Return True

    Catch ex As Exception
      ' Steps finished before the exception, such as the rename or config writes, are not rolled
      ' back.
      Return False

    Finally
      ' Runs on success and on failure, so the progress form is closed before the call returns.
      If Not IsNothing(frmSplash) Then
        frmSplash.Close() : frmSplash.Dispose()
        frmSplash = Nothing
      End If
    End Try

  End Function

  ''' <summary>
  ''' For each immediate subfolder of the library folder that holds catalog.xif, rewrites the Value
  ''' of Exif children with ID 315 or 33432 under every file node, then saves the catalog;
  ''' subfolders without a catalog are skipped. It writes to frmSplash, so that form must exist
  ''' while it runs.
  ''' </summary>
  Private Function LibraryUpd() As Boolean

    Dim s_CatalogPath As String
    Dim s_SystemName As String

    For Each s_PathL1 As String In System.IO.Directory.GetDirectories(LibraryFolderPath)
      ' Lets the progress form repaint between subfolders.
      Application.DoEvents()

      ' Shows current progress out of the maximum; each subfolder advances it by one through
      ' PerformStep at the end of the loop.
      frmSplash.Msg = "ライブラリをアップデート中( " & frmSplash.prgValue & " / " & frmSplash.prgMaximum & " )"

      s_CatalogPath = s_PathL1 & "/catalog.xif"

      If System.IO.File.Exists(s_CatalogPath) Then

        Dim x_CL As New Xml.XmlDocument
        x_CL.XmlResolver = Nothing
        x_CL.Load(s_CatalogPath)

        Dim n_CLCnt As Integer
        n_CLCnt = 0

        ' Only root's direct children are visited, and nodes not named file are passed over.
        For Each CatalogListNode As Xml.XmlNode In x_CL("root")
          If CatalogListNode.Name = "file" Then

            s_SystemName = s_PathL1 & "/" & CatalogListNode.Attributes.GetNamedItem("Name").Value

            Dim exifs As IEnumerable(Of Xml.XmlNode) = (From exif As Xml.XmlNode In CatalogListNode.ChildNodes Where exif.Name = "Exif")
            Dim s As String

            If exifs.Count Then
              For Each exif As Xml.XmlNode In exifs
                ' Leading whitespace is dropped, the text goes through ConvertStringToBytes and
                ' ASCII decoding, and NUL characters at either end are trimmed before the value is
                ' written back; an Exif node without ID or Value throws here.
                If exif.Attributes("ID").Value = "315" Then
                  s = System.Text.Encoding.ASCII.GetString(csCore.CoreModules.ConvertStringToBytes(exif.Attributes("Value").Value.TrimStart))
                  s = s.Trim(ChrW(&H0))
                  exif.Attributes("Value").Value = s
                End If
                If exif.Attributes("ID").Value = "33432" Then
                  s = System.Text.Encoding.ASCII.GetString(csCore.CoreModules.ConvertStringToBytes(exif.Attributes("Value").Value.TrimStart))
                  s = s.Trim(ChrW(&H0))
                  exif.Attributes("Value").Value = s
                End If
              Next
            End If

            n_CLCnt += 1

          End If

        Next

        ' Saved even when no value changed.
        x_CL.Save(s_CatalogPath)

      End If

      frmSplash.PerformStep()
    Next

  End Function

End Class
