Imports csCore
Imports System.Windows.Forms
Imports System.Xml
Public Class UpgradeClass_0910

    Private ProjectFolder As String
    Private DataFolderPath As String

    Public Property ProjectPath() As String
        Get
            Return c_ProjectPath
        End Get
        Set(ByVal value As String)
            c_ProjectPath = value
            ' "C:\cat\p.xcat" gives "C:\cat" and the data folder "C:\cat\data". A path without a
            ' path separator makes Mid fail.
            ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
            DataFolderPath = ProjectFolder & "/data"
        End Set
    End Property
    Private c_ProjectPath As String


    ''' <summary>
    ''' The form serves only as the owner of the splash window.
    ''' </summary>
    Private c_owner As Form
    Public ReadOnly Property MSG() As String
        Get
            Return c_MSG
        End Get
    End Property
    Private c_MSG As String

    Public Sub New(ByVal frm As Form)
        c_owner = frm
    End Sub
    ''' <summary>
    ''' プロジェクトファイルをアップデートする
    ''' </summary>
    Public Function UpgradeProject() As Boolean
        ' ProjectPath has to be set before this call, since all paths come from it.
        Dim splash As SplashForm = Nothing
        Try
            splash = New SplashForm
            splash.prgValue = 0
            ' Four PerformStep calls follow, so the bar ends at 4 of 5 before the splash closes.
            splash.prgMaximum = 5
            splash.Text = "プロジェクトをアップデート中"
            splash.Msg = "プロジェクトをアップデート中"
            splash.Show(c_owner)

            splash.PerformStep()
            AlbumUpd()

            splash.PerformStep()
            TagUpd()

            splash.PerformStep()
            KeywordUpd()

            splash.PerformStep()
            ' The version is written after the three files are saved, so an earlier exception
            ' keeps the old version in the config.
            CatalogModules.WriteConfig(ProjectPath, "Project Version", "0.9.1.0")
            CatalogModules.WriteConfig(ProjectPath, "Project Readerble Version", "0.9.1.0")

            '変更点情報をセット
            c_MSG = ""
            c_MSG &= vbCrLf
            c_MSG &= "【 Ver.0.9.1.0 での変更点 】" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　○機能改善" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　　・インポート処理の速度改善" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　○不具合の修正" & vbCrLf
            c_MSG &= vbCrLf
            c_MSG &= "　　　・最後に開いていた画像情報が正常記録されていなかった不具合の修正" & vbCrLf
            c_MSG &= vbCrLf


            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The splash is closed and disposed whether the upgrade succeeded or threw.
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
        ' External DTDs and entities are not resolved while loading.
        doc.XmlResolver = Nothing
        Dim node As Xml.XmlNode

        doc.Load(albumPath)

        Dim cnt As Integer = 0
        ' A missing root element makes doc("root") Nothing, so the loop throws and the whole
        ' upgrade reports False.
        For Each node In doc("root")
            If node.Name = "album" Then
                ' This lets the splash repaint between entries.
                Application.DoEvents()
                Dim atr As XmlAttribute = doc.CreateAttribute("LastDispFile")
                atr.Value = ""
                node.Attributes.Append(atr)

                cnt += 1
            End If
        Next node

        ' The file is saved as soon as it is processed, and a later failure does not undo it.
        doc.Save(albumPath)
    End Function

    ''' <summary>
    ''' This runs the same pass over the tag elements in tag.xif.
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
    ''' This runs the same pass over the keyword elements in keyword.xif.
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
