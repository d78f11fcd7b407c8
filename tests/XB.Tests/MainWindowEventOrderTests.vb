Imports csCore

' The main window's handlers called in the order Mono raises the events, which differs from
' Windows: MouseClick also for a right click under the context menu, a ComboBox key seen twice by
' the KeyPreview form, a board move when the mini slide preview appears under the pointer.
Partial Public Class MainWindowTests

    ' Returns the project's folder.
    Private Shared Function OpenAlbum(xb As Global.XB.XB) As String
        Dim xpf = CreateProjectByMenu(xb, NewFolder(), "Family")
        ImportByMenu(xb, ThreePictures())
        PressKey(xb, 0, Keys.Return)
        xb.pnlVIEWBOARD.Refresh()
        Return Path.GetDirectoryName(xpf)
    End Function

    ' A mouse event inside the board's tile of picture index.
    Private Shared Function OnPicture(xb As Global.XB.XB, index As Integer, button As MouseButtons) As MouseEventArgs
        Dim hit = Field(Of Hashtable)(xb, "hasBmpRect").Cast(Of DictionaryEntry)().First(Function(r) CInt(r.Value) = index)
        Dim at = CType(hit.Key, Rectangle).Location + New Size(20, 20)
        Return New MouseEventArgs(button, If(button = MouseButtons.None, 0, 1), at.X, at.Y, 0)
    End Function

    ' Down, click, up: the right-clicked picture ends selected, also when clicked a second time.
    <Fact>
    Public Sub RightClickedPictureIsSelectedForItsMenu()
        Using xb = StartXB()
            OpenAlbum(xb)
            Dim board = Field(Of List(Of BitmapInfo))(xb, "dsCurrentBmp")
            For i = 1 To 2
                Dim e = OnPicture(xb, 1, MouseButtons.Right)
                For Each handler In {"pnlVIEWBOARD_MouseDown", "pnlVIEWBOARD_MouseClick", "pnlVIEWBOARD_MouseUp"}
                    CallPrivate(xb, handler, xb.pnlVIEWBOARD, e)
                Next
                Assert.Equal(1, Field(Of Integer)(xb, "SelectedItemCount"))
                Assert.True(board(1).Checked)
            Next
        End Using
    End Sub

    ' Enter in the tag box: the form first, the box, then (Mono) the form again unless the box
    ' handled the key. The picture gets the tag and no viewer opens.
    <Fact>
    Public Sub EnterInTagBoxSetsTheTagAndOpensNothing()
        Using xb = StartXB()
            Dim project = OpenAlbum(xb)
            CallPrivate(xb, "pnlVIEWBOARD_MouseClick", xb.pnlVIEWBOARD, OnPicture(xb, 1, MouseButtons.Left))
            xb.ActiveControl = xb.cobDISPFILETAG
            xb.cobDISPFILETAG.Text = "sky"
            Dim e As New KeyEventArgs(Keys.Return)
            xb.Form_KeyDown(xb, e)
            CallPrivate(xb, "cobDISPFILETAG_KeyDown", xb.cobDISPFILETAG, e)
            If Not e.Handled Then xb.Form_KeyDown(xb, e)
            Assert.False(xb.PictureView.Visible)
            Dim catalog = Directory.GetFiles(Path.Combine(project, "library"), "catalog.xif", SearchOption.AllDirectories).Single()
            Assert.Contains("<tag>sky</tag>", File.ReadAllText(catalog))
        End Using
    End Sub

    ' The hold timer shows the preview under the resting pointer; the move Mono then sends to the
    ' board at the same point leaves it open.
    <Fact>
    Public Sub MiniSlideViewStaysWhileThePointerRests()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            ImportByMenu(xb, ThreePictures())
            xb.mnuDISP_DESIGN_DISP_MINISLIDEVIEW.PerformClick()
            xb.pnlVIEWBOARD.Refresh()
            Dim e = OnPicture(xb, 0, MouseButtons.None)
            Cursor.Position = xb.pnlVIEWBOARD.PointToScreen(e.Location)
            CallPrivate(xb, "pnlVIEWBOARD_MouseMove", xb.pnlVIEWBOARD, e)
            Threading.Thread.Sleep(1100)
            CallPrivate(xb, "timVBHold_Tick", xb.timVBHold, EventArgs.Empty)
            Assert.NotNull(Field(Of Control)(xb, "nl"))
            CallPrivate(xb, "pnlVIEWBOARD_MouseMove", xb.pnlVIEWBOARD, e)
            Assert.NotNull(Field(Of Control)(xb, "nl"))
        End Using
    End Sub

    ' タスクトレイに格納 hides the window and shows the tray icon; ウィンドウ復元 brings the window
    ' back with its project; the middle button hides it again.
    <Fact>
    Public Sub TrayModeHidesAndRestoresTheWindow()
        Using xb = StartXB()
            CreateProjectByMenu(xb, NewFolder(), "Family")
            xb.mnuWINDOW_TASKTRAY.PerformClick()
            Application.DoEvents()
            Assert.False(xb.IsDisposed OrElse xb.Visible)
            Assert.True(xb.NotifyIcon1.Visible)
            xb.tsmNOTIFY_RESUME_WINDOW.PerformClick()
            Application.DoEvents()
            Assert.True(xb.Visible)
            Assert.True(xb.mnuCLOSEPROJECT.Enabled)
            ' The middle button set to タスクトレイ (system options) takes the same path.
            GetType(Global.XB.XB).GetField("MiddleButtonClickActionFlg", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(xb, "tasktray")
            CallPrivate(xb, "trvLIBRARY_MouseDown", xb.trvLIBRARY, New MouseEventArgs(MouseButtons.Middle, 1, 5, 5, 0))
            Application.DoEvents()
            Assert.False(xb.IsDisposed OrElse xb.Visible)
        End Using
    End Sub

End Class
