Imports csCore.CoreModules
Imports csCore.CatalogModules
Imports csCore.ModulesXAF
Imports System.IO
Imports System.String
Imports XB.Module_Main

Public Class UpgradeClass_1310

  Private c_owner As Form

  ''' <summary>
  ''' Set only when UpgradeProject succeeds; a failed run leaves the previous text, Nothing on a new
  ''' instance.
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
  ''' Set this before UpgradeProject; c_ProjectPath, which the first config writes use, and the
  ''' derived folder paths are empty until then.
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
  ''' Created and disposed within each UpgradeProject call.
  ''' </summary>
  Private frmSplash As csCore.SplashForm

  Public Function UpgradeProject() As Boolean

    frmSplash = Nothing

    Try

      Me.frmSplash = New csCore.SplashForm
      Me.frmSplash.prgValue = 0 : Me.frmSplash.prgMaximum = 2
      Me.frmSplash.Text = "プロジェクトをアップデート中"
      Me.frmSplash.Msg = "プロジェクトをアップデート中"

      ' One of the two progress steps is taken here, and the remaining writes take no further
      ' step.
      Me.frmSplash.Show(c_owner) : Me.frmSplash.PerformStep()

      'サムネイルビットマップ設定
      csCore.CatalogModules.WriteConfig(c_ProjectPath, "Thumbnail Bitmap Memory", "no_all")

      '自動表示設定をフル同期に
      csCore.CatalogModules.WriteConfig(c_ProjectPath, "File Disp Sync", "2")

      ' The version is recorded only after both option writes succeed, so a failure leaves the old
      ' version in place.
      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Version", "1.3.1.0")
      csCore.CatalogModules.WriteConfig(ProjectPath, "Project Readerble Version", "1.3.1.0")

      'メッセージ構築
      c_MSG = ""
      ' The note is built only after all writes have succeeded.
      c_MSG &= vbCrLf
      c_MSG &= "【 Ver.1.3.1.0 での変更点 】" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　○仕様の変更" & vbCrLf
      c_MSG &= vbCrLf
      c_MSG &= "　　　・使用メモリ最適化の為のオプションの追加と設定変更" & vbCrLf
      c_MSG &= vbCrLf

      Return True

    Catch ex As Exception
      ' Option values written before the exception stay written.
      Return False

    Finally
      ' Runs on success and failure alike, so the form is closed before the call returns.
      If Not IsNothing(Me.frmSplash) Then
        Me.frmSplash.Close() : Me.frmSplash.Dispose()
        Me.frmSplash = Nothing
      End If
    End Try

  End Function

  ''' <summary>
  ''' Visits each library subfolder and, where catalog.xif exists, rewrites the Value of each Exif
  ''' child with ID 315 or 33432 under every file node, then saves the catalog. It writes to
  ''' frmSplash, so that form must exist while it runs.
  ''' </summary>
  Private Function LibraryUpd() As Boolean

    Dim s_CatalogPath As String
    Dim s_SystemName As String

    For Each s_PathL1 As String In System.IO.Directory.GetDirectories(LibraryFolderPath)
      ' Keeps the progress form responsive between subfolders.
      Application.DoEvents()

      Me.frmSplash.Msg = "ライブラリをアップデート中( " & frmSplash.prgValue & " / " & frmSplash.prgMaximum & " )"

      s_CatalogPath = s_PathL1 & "/catalog.xif"

      If File.Exists(s_CatalogPath) Then

        Dim x_CL As New Xml.XmlDocument()
        x_CL.XmlResolver = Nothing
        x_CL.Load(s_CatalogPath)

        Dim n_CLCnt As Integer
        n_CLCnt = 0

        For Each CatalogListNode As Xml.XmlNode In x_CL("root")
          If CatalogListNode.Name = "file" Then

            s_SystemName = s_PathL1 & "/" & CatalogListNode.Attributes.GetNamedItem("Name").Value

            Dim exifs As IEnumerable(Of Xml.XmlNode) = (From exif As Xml.XmlNode In CatalogListNode.ChildNodes Where exif.Name = "Exif")
            Dim s As String

            If exifs.Count Then
              For Each exif As Xml.XmlNode In exifs
                If exif.Attributes("ID").Value = "315" Then
                  ' The value, with leading whitespace removed, goes through ConvertStringToBytes
                  ' and ASCII decoding, and NUL characters at both ends are trimmed; an Exif node
                  ' without an ID or Value attribute throws here.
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

        ' Written back whether or not any value changed.
        x_CL.Save(s_CatalogPath)

      End If

      Me.frmSplash.PerformStep()
    Next

  End Function

End Class
