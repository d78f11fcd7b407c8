' Upgrades a project's files to version 0.9.0.0. Set ProjectPath first, because it also fixes the
' data folder. UpgradeProject then writes two option defaults to the project config and adds an
' empty LastDispFile attribute to every album, tag and keyword entry in three .xif files under the
' data folder. Only after that does it stamp the new version, advancing a five-step splash bar
' between stages. On success it returns True and fills MSG with the change notes; any exception
' ends it with False, leaving MSG unchanged and any data file already saved in its new form.
Imports csCore
Imports System.Windows.Forms
Imports System.Xml
Public Class UpgradeClass_0900

    ''' <summary>
    ''' Both are derived by the ProjectPath setter and stay Nothing until it runs.
    ''' </summary>
    Private ProjectFolder As String
    Private DataFolderPath As String

    Public Property ProjectPath() As String
        Get
            Return c_ProjectPath
        End Get
        Set(ByVal value As String)
            c_ProjectPath = value
            ' Keeps everything before the last path separator, so "C:\cat\p.xcat" gives "C:\cat" and
            ' the data files are read from "C:\cat\data". A path with no path separator gives Mid a
            ' length of -1, which it rejects.
            ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
            ' The forward slash is joined onto a backslash path, and Windows file APIs accept the
            ' two separators mixed.
            DataFolderPath = ProjectFolder & "/data"
        End Set
    End Property
    Private c_ProjectPath As String


    Private c_owner As Form
    ''' <summary>
    ''' This is filled only by a successful UpgradeProject, so it is Nothing before that or after a
    ''' failed first run.
    ''' </summary>
    Public ReadOnly Property MSG() As String
        Get
            Return c_MSG
        End Get
    End Property
    Private c_MSG As String

    ''' <summary>
    ''' The form serves only as the owner of the splash window.
    ''' </summary>
    Public Sub New(ByVal frm As Form)
        c_owner = frm
    End Sub
    ''' <summary>
    ''' プロジェクトファイルをアップデートする
    ''' </summary>
    Public Function UpgradeProject() As Boolean
        ' ProjectPath must already be set, since every data path and every config write is built
        ' from it.
        Dim splash As SplashForm = Nothing
        Try
            splash = New SplashForm
            splash.prgValue = 0
            ' There are five stages, each preceded by one PerformStep, so the bar reaches 5 just
            ' before the version stamp.
            splash.prgMaximum = 5
            splash.Text = "プロジェクトをアップデート中"
            splash.Msg = "プロジェクトをアップデート中"
            splash.Show(c_owner)

            splash.PerformStep()
            CatalogModules.WriteConfig(ProjectPath, "File Disp Sync", "1")
            CatalogModules.WriteConfig(ProjectPath, "Disp Last File Mark", "false")

            splash.PerformStep()
            AlbumUpd()

            splash.PerformStep()
            TagUpd()

            splash.PerformStep()
            KeywordUpd()

            splash.PerformStep()
            ' The version is written last, so a failure in any data file leaves the config
            ' reporting the old version.
            CatalogModules.WriteConfig(ProjectPath, "Project Version", "0.9.0.0")
            CatalogModules.WriteConfig(ProjectPath, "Project Readerble Version", "0.9.0.0")

            '変更点情報をセット
            c_MSG = ""
            c_MSG &= vbCrLf
            c_MSG &= "【 Ver.0.9.0.0 での変更点 】" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　○オプション項目の追加" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　　・「サムネイルの読込方法」" & vbCrLf
            c_MSG &= "　　　・「最後に開いていたファイルにマークを表示」" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　○機能の追加" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　　・最後に開いていたファイルにマークの表示が可能に" & vbCrLf
            c_MSG &= vbCrLf


            Return True
        Catch ex As Exception
            Return False
        Finally
            ' This runs on both success and exception, so the splash is always closed and
            ' disposed.
            If Not IsNothing(splash) Then
                splash.Close()
                splash.Dispose()
                splash = Nothing
            End If
        End Try
    End Function


    Private Function AlbumUpd() As Boolean
        Dim albumPath As String = DataFolderPath & "/album.xif"

        Dim doc As New System.Xml.XmlDocument
        ' External DTDs and entities are not resolved while the file loads.
        doc.XmlResolver = Nothing
        Dim node As Xml.XmlNode

        doc.Load(albumPath)

        Dim cnt As Integer = 0
        ' doc("root") is the first child element named root. If there is none, it is Nothing and
        ' the loop throws, which UpgradeProject turns into False. Appending attributes leaves the
        ' child list unchanged, so editing does not disturb the enumeration.
        For Each node In doc("root")
            If node.Name = "album" Then
                ' This pumps messages so the splash keeps repainting while a large file is
                ' processed.
                Application.DoEvents()
                Dim atr As XmlAttribute = doc.CreateAttribute("LastDispFile")
                atr.Value = ""
                ' Append replaces any existing LastDispFile attribute, so an entry that already
                ' has one ends with an empty value rather than a duplicate.
                node.Attributes.Append(atr)

                cnt += 1
            End If
        Next node

        ' Each file is saved as soon as it is processed, so album.xif stays rewritten even if
        ' tag.xif later fails.
        doc.Save(albumPath)
    End Function

    ''' <summary>
    ''' This runs the same pass as AlbumUpd over the tag elements of tag.xif.
    ''' </summary>
    Private Function TagUpd() As Boolean
        Dim tagPath As String = DataFolderPath & "/tag.xif"

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        Dim node As Xml.XmlNode

        doc.Load(tagPath)

        Dim cnt As Integer = 0
        For Each node In doc("root")
            If node.Name = "tag" Then
                Application.DoEvents()
                Dim atr As XmlAttribute = doc.CreateAttribute("LastDispFile")
                atr.Value = ""
                node.Attributes.Append(atr)

                cnt += 1
            End If
        Next node

        doc.Save(tagPath)
    End Function
    ''' <summary>
    ''' This runs the same pass as AlbumUpd over the keyword elements of keyword.xif.
    ''' </summary>
    Private Function KeywordUpd() As Boolean
        Dim keywordPath As String = DataFolderPath & "/keyword.xif"

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        Dim node As Xml.XmlNode

        doc.Load(keywordPath)

        Dim cnt As Integer = 0
        For Each node In doc("root")
            If node.Name = "keyword" Then
                Application.DoEvents()
                Dim atr As XmlAttribute = doc.CreateAttribute("LastDispFile")
                atr.Value = ""
                node.Attributes.Append(atr)

                cnt += 1
            End If
        Next node

        doc.Save(keywordPath)
    End Function


End Class
