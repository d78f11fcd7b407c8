Imports csCore
Imports csCore.Forms

Public Class FormsTests
    Private Shared Function NewFolder() As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' Runs a button click and closes each message box it shows; returns how many it showed.
    Private Shared Function ClickAnswering(button As Button) As Integer
        Dim shown = 0
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then shown += 1 : f.Close()
                                   Next
                               End Sub
            t.Start()
            button.PerformClick()
        End Using
        Return shown
    End Function

    ' A new project from a name and a folder: the project folder, its settings file, and the ma,
    ' tagkeymap and tagclicker folders with one list entry each that names the current file.
    ' A name with a forbidden character, and a name that already exists, create nothing.
    <Fact>
    Public Sub CreateProjectMakesFoldersAndCatalogsAndRefusesBadNames()
        Dim folder = NewFolder()
        Using f As New CreateProject()
            f.Show()
            f.rdoCRT_FOLDER_OPT_2.Checked = True
            f.txtCRT_FOLDER.Text = folder
            f.txtProjectName.Text = "bad/name"
            Assert.Equal(1, ClickAnswering(f.cmdCREATE))
            Assert.Null(f.ProjectPath)
            Assert.Empty(IO.Directory.GetFileSystemEntries(folder))

            f.txtProjectName.Text = "Family"
            Assert.Equal(1, ClickAnswering(f.cmdCREATE))
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Dim project = IO.Path.Combine(folder, "Family")
        Dim setting = IO.Path.Combine(project, "ProjectSetting.xpf")
        Assert.True(IO.File.Exists(setting))
        Assert.Equal("Family", ReadConfig(setting, "Project Name"))
        For Each kind In {"ma", "tagkeymap", "tagclicker"}
            Dim doc As New Xml.XmlDocument
            doc.Load(IO.Path.Combine(project, kind, "list.xif"))
            Dim entries = doc("root").ChildNodes
            Assert.Equal(1, entries.Count)
            Dim key = If(kind = "ma", "Current MA FileName", If(kind = "tagkeymap", "Current TagKeymap FileName", "Current TagClicker FileName"))
            Assert.Equal(ReadConfig(setting, key), entries(0).Attributes("FileName").Value)
        Next
        Assert.True(IO.File.Exists(IO.Path.Combine(project, "tagkeymap", ReadConfig(setting, "Current TagKeymap FileName"))))
        Assert.True(IO.File.Exists(IO.Path.Combine(project, "tagclicker", ReadConfig(setting, "Current TagClicker FileName"))))

        Dim stamp = IO.File.GetLastWriteTimeUtc(setting)
        Using f As New CreateProject()
            f.Show()
            f.rdoCRT_FOLDER_OPT_2.Checked = True
            f.txtCRT_FOLDER.Text = folder
            f.txtProjectName.Text = "Family"
            Assert.Equal(1, ClickAnswering(f.cmdCREATE))
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal(stamp, IO.File.GetLastWriteTimeUtc(setting))
    End Sub

    Private Class ClickableListView
        Inherits ListView
        Sub ClickColumn(column As Integer)
            OnColumnClick(New ColumnClickEventArgs(column))
        End Sub
    End Class

    ' A click on a column header sorts the list by that column, ascending; a second click on
    ' the same column sorts it descending.
    <Fact>
    Public Sub ListViewSortingSortsByClickedColumnBothWays()
        Using lv As New ClickableListView With {.View = View.Details}
            lv.Columns.Add("Name") : lv.Columns.Add("Size")
            For Each row In {({"b", "20"}), ({"a", "30"}), ({"c", "10"})}
                lv.Items.Add(New ListViewItem(row))
            Next
            Dim sorting As New ListViewSorting(lv)
            lv.ClickColumn(1)
            Assert.Equal(SortOrder.Ascending, lv.Sorting)
            Assert.Equal({"10", "20", "30"}, lv.Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header).ToArray())
            Assert.Equal("20", lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "b").Group.Header)
            lv.ClickColumn(1)
            Assert.Equal(SortOrder.Descending, lv.Sorting)
            Assert.Equal({"30", "20", "10"}, lv.Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header).ToArray())
        End Using
    End Sub

    ' The licence dialog refuses an empty and a wrong key: it writes no licence file, keeps the
    ' mode at None and stays open.
    <Fact>
    Public Sub LicenseInputFormRefusesWrongKey()
        Dim setting = IO.Path.Combine(NewFolder(), "SystemSetting.cfg")
        IO.File.WriteAllText(setting, "<?xml version=""1.0"" encoding=""utf-8""?><configuration><appSettings>" &
                             "<add key=""Config Create Date"" value=""2020/01/02 03:04:05"" />" &
                             "<add key=""Mail Address"" value=""user@mail.example"" /></appSettings></configuration>")
        Using f As New LicenseInputForm(setting)
            f.Show()
            Assert.True(f.cmdREGISTER_LICENSE.Enabled)
            Assert.Equal(1, ClickAnswering(f.cmdREGISTER_LICENSE))
            f.txtLICENSE_KEY.Text = "wrong-key"
            Assert.Equal(1, ClickAnswering(f.cmdREGISTER_LICENSE))
            Assert.Equal(xbLicenseMode.None, f.LicenseMode)
            Assert.True(f.Visible)
        End Using
        Assert.False(IO.File.Exists(LicenseLib.LicenseFileName))
    End Sub
End Class
