Imports csCore
Imports csView

''' <summary>
''' 005 csView: the picture viewer (PictureView with its toolbar PictureViewTool) and the folder
''' browser (ExplorerView), driven the way XB drives them (XB.PictureView.vb OpenPictureView, XB.BoardEvents.vb).
''' </summary>
Public Class ViewTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly Host As New Form With {.Size = New Size(900, 600)}

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Dim png As New ManagedImageTypeInfo With {.Name = "png", .Extension = "png", .Use = True, .LoadType = ManagedImageLoadTypeInfo.System}
        GlobalResource.ManagedImageTypeList = New List(Of ManagedImageTypeInfo) From {png}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Close()
        Host.Dispose()
        Try
            Directory.Delete(Dir, True)
        Catch
        End Try
    End Sub

    Private Function MakePicture(name As String, c As Color) As String
        Dim p As String = Path.Combine(Dir, name)
        Using b As New Bitmap(200, 100)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(c)
            End Using
            b.Save(p, Imaging.ImageFormat.Png)
        End Using
        Return p
    End Function

    ''' <summary>
    ''' A file that no reader can decode. After 5 s a green picture replaces it, so a viewer that
    ''' waits for it shows green late instead of hanging the run.
    ''' </summary>
    Private Function MakeBrokenPicture(name As String) As String
        Dim p As String = Path.Combine(Dir, name)
        File.WriteAllText(p, "not a picture")
        Dim green As String = MakePicture("green.png", Color.Green)
        ' The copy is tried again while a reader holds the file open.
        Threading.Tasks.Task.Run(Sub()
                                     Threading.Thread.Sleep(5000)
                                     For i As Integer = 1 To 1000
                                         Try
                                             File.Copy(green, p, True)
                                             Exit For
                                         Catch
                                             Threading.Thread.Sleep(5)
                                         End Try
                                     Next
                                 End Sub)
        Return p
    End Function

    ''' <summary>Opens a viewer on a red and a blue picture, as OpenPictureView does.</summary>
    Private Function OpenViewer(style As pvViewStyle, cource As pvViewCource, ByRef tool As PictureViewTool) As PictureView
        tool = New PictureViewTool()
        Dim pv As New PictureView()
        Host.Controls.Add(tool)
        Host.Controls.Add(pv)
        pv.pvtMAIN = tool
        pv.IMVBackColor = Color.Black
        pv.ContainerDim = {MakePicture("a.png", Color.Red), MakePicture("b.png", Color.Blue)}
        pv.ViewMode = pvViewMode.Page
        pv.ViewStyle = style
        pv.ViewCource = cource
        Host.Show()
        pv.Index = -1
        pv.SetIndex(0, False)
        pv.ImageDisp(False)
        Return pv
    End Function

    Private Shared Function PanelPixel(pv As Control, fx As Double, fy As Double) As Color
        Dim pnl As Control = pv.Controls.Find("pnlVIEW", True)(0)
        Using b As New Bitmap(pnl.Width, pnl.Height)
            pnl.DrawToBitmap(b, New Rectangle(0, 0, pnl.Width, pnl.Height))
            Return b.GetPixel(CInt(pnl.Width * fx), CInt(pnl.Height * fy))
        End Using
    End Function

    <Fact>
    Public Sub PictureViewDrawsFirstPictureAndPagesToSecondWithMoveButton()
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        Assert.Equal(Color.Red.ToArgb(), PanelPixel(pv, 0.5, 0.5).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), PanelPixel(pv, 0.01, 0.5).ToArgb())

        Dim nexts As Integer = 0
        AddHandler pv.ViewNext, Sub(s, e) nexts += 1
        tool.tsbMOVE_RIGHT.PerformClick()
        Assert.Equal(1, pv.Index)
        Assert.True(nexts > 0)
        Assert.Equal(Color.Blue.ToArgb(), PanelPixel(pv, 0.5, 0.5).ToArgb())
        ' The last picture is shown, so the "next" buttons are off and "previous" is on.
        Assert.False(tool.tsbMOVE_RIGHT.Enabled)
        Assert.True(tool.tsbMOVE_LEFT.Enabled)
    End Sub

    <Fact>
    Public Sub PictureViewFitsPictureToPanelLaidOutAfterItWasDrawn()
        ' OpenPictureView (XB.PictureView.vb) draws while the viewer still has the board's size, then
        ' enlarges it while Suspend keeps Form_Resize from redrawing.
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        Assert.Equal(Color.Red.ToArgb(), PanelPixel(pv, 0.5, 0.5).ToArgb())
        pv.Suspend = True
        pv.Size = New Size(pv.Width * 2, pv.Height * 2)
        pv.Suspend = False
        Dim pnl As Control = pv.Controls.Find("pnlVIEW", True)(0)
        Assert.Equal(Color.Red.ToArgb(), PanelPixel(pv, 0.5, 0.5).ToArgb())
        Dim r = pv.hasBmpRect.Keys.Cast(Of Rectangle)().Single()
        Assert.True(r.Width = pnl.Width OrElse r.Height = pnl.Height, r.ToString() & " in " & pnl.Size.ToString())
    End Sub

    <Fact>
    Public Sub PictureViewLeavesAPictureThatCannotBeDecodedEmpty()
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        Dim blue As String = pv.ContainerDim(1)
        pv.ContainerDim = {MakeBrokenPicture("bad.png"), blue}
        pv.SetIndex(0, False)
        pv.ImageDisp(True)
        Assert.Equal(Color.Black.ToArgb(), PanelPixel(pv, 0.5, 0.5).ToArgb())
        ' The preload stops at the broken picture's end as well.
        Dim preload = CType(GetType(PictureView).GetField("th", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pv), Threading.Thread)
        Assert.True(preload.Join(3000))
        tool.tsbMOVE_RIGHT.PerformClick()
        Assert.Equal(Color.Blue.ToArgb(), PanelPixel(pv, 0.5, 0.5).ToArgb())
        ' In a spread a second page that cannot be decoded is left out.
        pv.ViewStyle = pvViewStyle.Double
        pv.ContainerDim = {blue, MakeBrokenPicture("bad2.png")}
        pv.SetIndex(0, False)
        pv.ImageDisp(False)
        Assert.Equal(Color.Blue.ToArgb(), PanelPixel(pv, 0.25, 0.5).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), PanelPixel(pv, 0.75, 0.5).ToArgb())
    End Sub

    <Fact>
    Public Sub PictureViewPrefetchKeepsThePicturesNearTheCurrentOneUntilImageDispose()
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        pv.ContainerDim = Enumerable.Range(0, 7).Select(Function(i) MakePicture("p" & i & ".png", Color.Red)).ToArray()
        pv.SetIndex(0, False)
        pv.ImageDisp(True)
        ' The preload reads the five pictures after the current one; closing the viewer
        ' (ImageDispose) ends it.
        PrefetchKeepsNearPicturesUntilImageDispose(pv, 5, Sub() pv.ImageDisp(True), Sub() pv.ImageDispose())
    End Sub

    ' The view's prefetch thread (th) has loaded the current picture and the readAhead after it and
    ' unloaded those beyond. Then, while it waits for picture readAhead + 1, whose lock stands here
    ' for a reader still decoding it, redisplay restarts it and dispose releases the view: the
    ' prefetch ends and finds no erased list.
    Private Shared Sub PrefetchKeepsNearPicturesUntilImageDispose(view As Control, readAhead As Integer, redisplay As Action, dispose As Action)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim prefetch = Function() CType(view.GetType().GetField("th", flags).GetValue(view), Threading.Thread)
        Dim images = Function() CType(view.GetType().GetField("Images", flags).GetValue(view), Array)
        Dim loaded = Function(i As Integer) CBool(images().GetValue(i).GetType().GetField("Load").GetValue(images().GetValue(i)))
        Assert.True(prefetch().Join(20000))
        Assert.True(loaded(0))
        Assert.True(loaded(readAhead))
        Assert.False(loaded(readAhead + 1))
        Dim waitedFor = images().GetValue(readAhead + 1)
        Threading.Monitor.Enter(waitedFor)
        Dim running As Threading.Thread = Nothing
        Try
            redisplay()
            running = prefetch()
            Dim until = Date.Now.AddSeconds(20)
            Do Until (running.ThreadState And Threading.ThreadState.WaitSleepJoin) <> 0 OrElse Date.Now > until
                Threading.Thread.Sleep(10)
            Loop
            dispose()
            Assert.True(running.Join(5000))
        Finally
            If running IsNot Nothing AndAlso running.IsAlive Then running.Abort()
            Threading.Monitor.Exit(waitedFor)
        End Try
    End Sub

    <Fact>
    Public Sub PictureViewCloseButtonRaisesViewClose()
        ' XB handles PictureView.ViewClose (XB.BoardEvents.vb PictureView_ViewClose -> ClosePictureView).
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        Dim closed As Boolean = False
        AddHandler pv.ViewClose, Sub(s, e) closed = True
        tool.tsbVIEWCLOSE.PerformClick()
        Assert.True(closed)
    End Sub

    <Fact>
    Public Sub PictureViewDoubleRightToLeftPutsFirstPageOnTheRight()
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Double, pvViewCource.RightToLeft, tool)
        Assert.Equal(Color.Blue.ToArgb(), PanelPixel(pv, 0.25, 0.5).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), PanelPixel(pv, 0.75, 0.5).ToArgb())
        ' The toolbar's course button turns the spread the other way.
        tool.tsbPAINTCOURCE.PerformButtonClick()
        Assert.Equal(pvViewCource.LeftToRight, pv.ViewCource)
        Assert.Equal(Color.Red.ToArgb(), PanelPixel(pv, 0.25, 0.5).ToArgb())
    End Sub

    <Fact>
    Public Sub PictureViewScrollModeButtonDrawsPicturesOneBelowAnother()
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        ' Scroll mode reads the pictures from ContainerBmp, the board's list (XB.PictureView.vb).
        pv.ContainerBmp = pv.ContainerDim.Select(Function(p) New BitmapInfo With {.Type = "file", .FileInfo = New csFileInfo With {.FolderPath = Path.GetDirectoryName(p), .FileName = Path.GetFileName(p)}}).ToList()
        tool.tsbVIEWMODE_SCROLL.PerformClick()
        Assert.Equal(pvViewMode.Scroll, pv.ViewMode)
        Dim tops = pv.hasBmpRect.Keys.Cast(Of Rectangle)().OrderBy(Function(r) r.Y).ToArray()
        Assert.Equal(2, tops.Length)
        Assert.True(tops(1).Y >= tops(0).Bottom)
        Dim pnl As Control = pv.Controls.Find("pnlVIEW", True)(0)
        Assert.Equal(Color.Blue.ToArgb(), PanelPixel(pv, (tops(1).X + 100) / pnl.Width, (tops(1).Y + 50) / pnl.Height).ToArgb())
    End Sub

    ''' <summary>Records the queue a viewer's context menu makes, as XB (XB.QueueAdd.vb) would.</summary>
    Private Class QueueHost
        Inherits csCore.Forms.csXBForm
        Public ReadOnly Queued As New List(Of csFileInfo)
        Public Overrides Sub CreateQueueForFileList(lists As List(Of csFileInfo))
            Queued.AddRange(lists)
        End Sub
    End Class

    <Fact>
    Public Sub PictureViewQueuesTheRightClickedPicture()
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        Dim qh As New QueueHost With {.Size = Host.Size}
        Try
            qh.Controls.Add(tool)
            qh.Controls.Add(pv)
            qh.Show()
            pv.QueueList = New List(Of QueueInfo)
            pv.ContainerBmp = pv.ContainerDim.Select(Function(p) New BitmapInfo With {.Type = "file", .FileInfo = New csFileInfo With {.FolderPath = Path.GetDirectoryName(p), .FileName = Path.GetFileName(p)}}).ToList()
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim pnl As Control = pv.Controls.Find("pnlVIEW", True)(0)
            ' Right-clicks the picture drawn with the given hasBmpRect value and picks 新規キューの作成.
            Dim queued = Function(drawn As Integer) As String
                             pnl.Refresh()
                             Dim r = pv.hasBmpRect.Keys.Cast(Of Rectangle)().First(Function(k) CInt(pv.hasBmpRect(k)) = drawn)
                             Dim at As New MouseEventArgs(MouseButtons.Right, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
                             GetType(Control).GetMethod("OnMouseDown", flags).Invoke(pnl, {at})
                             GetType(Control).GetMethod("OnMouseUp", flags).Invoke(pnl, {at})
                             CType(GetType(PictureView).GetProperty("ctmPICTURE", flags).GetValue(pv), ContextMenuStrip).Close()
                             CType(GetType(PictureView).GetProperty("tsmPICTURE_QUEUE_CREATE", flags).GetValue(pv), ToolStripMenuItem).PerformClick()
                             Return qh.Queued.Last().FileName
                         End Function
            ' In Page mode the rectangle holds the page (0) from Index.
            tool.tsbMOVE_RIGHT.PerformClick()
            Assert.Equal("b.png", queued(0))
            ' In Scroll mode it holds the picture's own place in the list, whatever Index is.
            tool.tsbVIEWMODE_SCROLL.PerformClick()
            pv.ZoomRatio = 0.1F
            Assert.Equal(1, pv.Index)
            Assert.Equal("a.png", queued(0))
        Finally
            qh.Close()
            qh.Dispose()
        End Try
    End Sub

    ''' <summary>A GIF of two 1x1 frames, red and blue, 100 ms each.</summary>
    Private Function MakeAnimatedGif(name As String) As String
        Dim p As String = Path.Combine(Dir, name)
        Dim frame = Function(index As Byte) New Byte() {&H21, &HF9, 4, 0, 10, 0, 0, 0, &H2C, 0, 0, 0, 0, 1, 0, 1, 0, 0, 2, 2, If(index = 0, CByte(&H44), CByte(&H4C)), 1, 0}
        Dim head As Byte() = {&H47, &H49, &H46, &H38, &H39, &H61, 1, 0, 1, 0, &H80, 0, 0, &HFF, 0, 0, 0, 0, &HFF,
                              &H21, &HFF, 11, &H4E, &H45, &H54, &H53, &H43, &H41, &H50, &H45, &H32, &H2E, &H30, 3, 1, 0, 0, 0}
        File.WriteAllBytes(p, head.Concat(frame(0)).Concat(frame(1)).Concat({CByte(&H3B)}).ToArray())
        Return p
    End Function

    <Fact>
    Public Sub PictureViewStopsAGifAnimationOnPageMove()
        ' With UseAnimate on (isAnimate), ImageDisp animates a GIF. Each new frame drops the fitted
        ' copy CurrentCi1, which the next paint makes again.
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        pv.isAnimate = True
        pv.ContainerDim = {MakeAnimatedGif("a.gif"), pv.ContainerDim(1)}
        pv.SetIndex(0, False)
        pv.ImageDisp(False)
        Dim pnl As Control = pv.Controls.Find("pnlVIEW", True)(0)
        Dim fitted = Function() GetType(PictureView).GetField("CurrentCi1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pv)
        pnl.Refresh()
        Assert.NotNull(fitted())
        Threading.Thread.Sleep(500)
        Assert.Null(fitted())
        ' The move to the next (still) picture stops the animation first.
        tool.tsbMOVE_RIGHT.PerformClick()
        Assert.Equal(Color.Blue.ToArgb(), PanelPixel(pv, 0.5, 0.5).ToArgb())
        Threading.Thread.Sleep(500)
        Assert.NotNull(fitted())
    End Sub

    <Fact>
    Public Sub ZoomBarButtonsAnswerAClickInTheirMiddle()
        ' The bar that a move near the right edge shows: 原寸 at y 55, ＋ at y 95, － at y 135 from
        ' its top, each button 80 wide, as pnlVIEW_Paint draws them.
        Dim tool As PictureViewTool = Nothing
        Dim pv = OpenViewer(pvViewStyle.Single, pvViewCource.LeftToRight, tool)
        Dim pnl As Control = pv.Controls.Find("pnlVIEW", True)(0)
        Dim x = pnl.Width - 50, top = pnl.Height \ 2 - 80
        Dim mouse = Sub(name As String, button As MouseButtons, y As Integer)
                        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pnl, {New MouseEventArgs(button, 1, x, top + y, 0)})
                    End Sub
        Dim click = Sub(y As Integer)
                        mouse("OnMouseDown", MouseButtons.Left, y)
                        mouse("OnMouseUp", MouseButtons.Left, y)
                    End Sub
        mouse("OnMouseMove", MouseButtons.None, 95)
        pnl.Refresh()
        click(95)
        Assert.Equal(1.5F, pv.ZoomRatio)
        click(135)
        click(135)
        Assert.Equal(0.5F, pv.ZoomRatio)
        click(55)
        Assert.Equal(New Size(200, 100), pv.hasBmpRect.Keys.Cast(Of Rectangle)().Single().Size)
    End Sub

    <Fact>
    Public Sub ExplorerViewListsPicturesOfChosenFolder()
        MakePicture("a.png", Color.Red)
        MakePicture("b.png", Color.Blue)
        File.WriteAllText(Path.Combine(Dir, "note.txt"), "not a picture")
        Dim ev As New ExplorerView With {.LibraryPath = Path.Combine(Dir, "project", "library")}
        Host.Controls.Add(ev)
        Host.Show()
        Dim tree = CType(ev.Controls.Find("trvEXPLORER", True)(0), TreeView)
        Dim node As New csCore.Forms.csTreeNode With {.Text = "pictures", .Tag = Dir, .Type = "win_folder"}
        tree.Nodes.Add(node)
        tree.SelectedNode = node
        Assert.Equal(2, ev.ContainerBmp.Count)
        Assert.Equal({"a.png", "b.png"}, ev.ContainerBmp.Select(Function(b) b.FileName).OrderBy(Function(n) n).ToArray())
        Assert.All(ev.ContainerBmp, Sub(b) Assert.NotNull(b.SourceBmp))
        Assert.Equal(2, ev.ContainerDim.Length)
    End Sub

    <Fact>
    Public Sub ExplorerViewLeavesAPictureThatCannotBeReadEmpty()
        Dim ev As New ExplorerView With {.IMVBackColor = Color.Black, .Size = New Size(600, 400)}
        Host.Controls.Add(ev)
        Host.Show()
        ev.ContainerDim = {MakeBrokenPicture("bad.png"), MakePicture("b.png", Color.Blue)}
        ev.Index = 0
        ev.ImageDisp(True)
        Assert.Equal(Color.Black.ToArgb(), PanelPixel(ev, 0.5, 0.5).ToArgb())
        ev.Index = 1
        ev.ImageDisp()
        Assert.Equal(Color.Blue.ToArgb(), PanelPixel(ev, 0.5, 0.5).ToArgb())
    End Sub

    <Fact>
    Public Sub ExplorerViewPrefetchKeepsThePicturesNearTheCurrentOneUntilImageDispose()
        Dim ev As New ExplorerView With {.IMVBackColor = Color.Black, .Size = New Size(600, 400)}
        Host.Controls.Add(ev)
        Host.Show()
        ev.ContainerDim = Enumerable.Range(0, 13).Select(Function(i) MakePicture("p" & i & ".png", Color.Red)).ToArray()
        ev.Index = 0
        ev.ImageDisp(True)
        ' The prefetch reads the ten pictures after the current one; ImageDispose ends it and
        ' releases the view.
        PrefetchKeepsNearPicturesUntilImageDispose(ev, 10, Sub() ev.ImageDisp(True),
                                                   Sub()
                                                       ev.ImageDispose()
                                                       Assert.Null(ev.ContainerDim)
                                                   End Sub)
    End Sub
End Class
