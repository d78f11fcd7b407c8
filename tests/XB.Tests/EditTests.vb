Imports csEdit

Public Class EditTests
    Private Shared Function OpenGreyPicture(path As String) As EditerForm
        Using bmp As New Bitmap(40, 30)
            Using gr = Graphics.FromImage(bmp)
                gr.Clear(Color.FromArgb(100, 100, 100))
            End Using
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Dim f As New EditerForm
        f.FilePath = path
        f.Show()
        Return f
    End Function

    ' The colour balance button's handler opens ColorBalanceConvertForm with ShowDialog; this
    ' timer plays the user in that dialog (moves the sliders and presses 実施), so no test calls
    ' ShowDialog itself.
    Private Shared Sub AnswerColorBalance(multiply As Boolean, r As Integer, g As Integer, b As Integer)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each frm In Application.OpenForms.OfType(Of ColorBalanceConvertForm).Where(Function(x) x.Modal).ToList
                                   t.Stop()
                                   frm.rdoCOLOR_BALANCE_CALCTYPE2.Checked = multiply
                                   frm.trkCOLOR_BALANCE_R.Value = r
                                   frm.trkCOLOR_BALANCE_G.Value = g
                                   frm.trkCOLOR_BALANCE_B.Value = b
                                   frm.cmdEXEC.PerformClick()
                               Next
                           End Sub
        t.Start()
    End Sub

    ' A grey picture opened in EditerForm (its histogram counts every pixel), corrected through
    ' the colour balance dialog, by adding +50 red and -50 blue or by multiplying red by 150 % and
    ' blue by 50 %, and saved: the picture's own file then holds the corrected pixels.
    <Theory>
    <InlineData(False, 50, 0, -50)>
    <InlineData(True, 150, 100, 50)>
    Public Sub ColorBalanceChangesThePixelsAndSaveWritesThePictureFile(multiply As Boolean, r As Integer, g As Integer, b As Integer)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
        Using f = OpenGreyPicture(path)
            AnswerColorBalance(multiply, r, g, b)
            GetType(EditerForm).GetMethod("rdoCOLOR_BALANCE_CONVERT_MouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(f, {f.rdoCOLOR_BALANCE_CONVERT, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            f.cmdSAVEFILE_OTHERFILE.PerformClick()
        End Using
        Using saved As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
            Assert.Equal(Color.FromArgb(150, 100, 50).ToArgb, saved.GetPixel(20, 15).ToArgb)
        End Using
    End Sub

    ' The dialog's preview follows each slider move from the picture as given, in both modes (it
    ' neither adds the moves up nor loses its source picture).
    <Theory>
    <InlineData(False, 50, -50)>
    <InlineData(True, 150, 50)>
    Public Sub ColorBalancePreviewFollowsTheSliders(multiply As Boolean, r As Integer, b As Integer)
        Using bmp As New Bitmap(40, 30), f As New ColorBalanceConvertForm
            Using gr = Graphics.FromImage(bmp)
                gr.Clear(Color.FromArgb(100, 100, 100))
            End Using
            f.SetImage(bmp)
            f.Show()
            f.rdoCOLOR_BALANCE_CALCTYPE2.Checked = multiply
            Dim scroll = GetType(ColorBalanceConvertForm).GetMethod("trkCOLOR_BALANCE_Scroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            f.trkCOLOR_BALANCE_R.Value = r
            scroll.Invoke(f, {f.trkCOLOR_BALANCE_R, EventArgs.Empty})
            f.trkCOLOR_BALANCE_B.Value = b
            scroll.Invoke(f, {f.trkCOLOR_BALANCE_B, EventArgs.Empty})
            Assert.Equal(Color.FromArgb(150, 100, 50).ToArgb, f.PreviewImage.GetPixel(10, 10).ToArgb)
        End Using
    End Sub

    ' After a colour matrix is set, InitColorMatrix resets it: the picture is drawn as it is.
    <Fact>
    Public Sub InitColorMatrixResetsTheDrawing()
        Using bmp As New Bitmap(40, 30)
            Using gr = Graphics.FromImage(bmp)
                gr.Clear(Color.FromArgb(100, 100, 100))
            End Using
            Dim eb As New EditBitmap(bmp)
            eb.SetColorMatrix(New Imaging.ColorMatrix With {.Matrix00 = 1.5F})
            eb.InitColorMatrix()
            Dim drawn As Bitmap = Nothing
            eb.Draw(drawn)
            Assert.Equal(Color.FromArgb(100, 100, 100).ToArgb, drawn.GetPixel(10, 10).ToArgb)
        End Using
    End Sub

    ' With the normal (通常) interpolation, enlarging by 1.5 or 2 after fit-to-window fills the
    ' whole enlarged panel with the picture, and the container's resize keeps that zoom and its
    ' scrolling.
    <Theory>
    <InlineData(1.5F)>
    <InlineData(2.0F)>
    Public Sub NormalInterpolationEnlargesTheWholePicture(zoom As Single)
        Using f = OpenGreyPicture(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".png"))
            f.rdoZOOMINTERPOLATIONMODE_1.Checked = True
            f.rdoZOOMRATIO_WINDOW.PerformClick()
            If zoom = 2 Then f.rdoZOOMRATIO_BIG_2.PerformClick() Else f.rdoZOOMRATIO_BIG_1.PerformClick()
            Dim size As New Size(CInt(40 * zoom), CInt(30 * zoom))
            Assert.Equal(size, f.pnlPICTURE.Size)
            Using shot As New Bitmap(size.Width, size.Height)
                f.pnlPICTURE.DrawToBitmap(shot, New Rectangle(Point.Empty, size))
                For y = 0 To size.Height - 1
                    For x = 0 To size.Width - 1
                        Assert.Equal(Color.FromArgb(100, 100, 100).ToArgb, shot.GetPixel(x, y).ToArgb)
                    Next
                Next
            End Using
            GetType(Control).GetMethod("OnResize", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(f.pnlPICTURECONTAINER, {EventArgs.Empty})
            Assert.Equal(size, f.pnlPICTURE.Size)
            Assert.True(f.pnlPICTURECONTAINER.AutoScroll)
        End Using
    End Sub

    ' In edit mode with the rectangle selection, pressing on the picture and dragging draws the
    ' dashed selection from the pressed point to the mouse; in watch mode a drag selects nothing.
    <Fact>
    Public Sub DraggingOnThePictureInEditModeDrawsTheSelection()
        Using f = OpenGreyPicture(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".png"))
            Dim mouse = Sub(name As String, x As Integer, y As Integer)
                            GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                .Invoke(f.pnlPICTURE, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                        End Sub
            Dim edgeIsDrawn = Function()
                                  Using shot As New Bitmap(f.pnlPICTURE.Width, f.pnlPICTURE.Height)
                                      f.pnlPICTURE.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
                                      Return Enumerable.Range(12, 20).Any(Function(x) shot.GetPixel(x, 10).R < 50)
                                  End Using
                              End Function
            mouse("OnMouseDown", 10, 10)
            mouse("OnMouseMove", 40, 30)
            mouse("OnMouseUp", 40, 30)
            Assert.False(edgeIsDrawn())

            f.rdoMOUSEMODE_2.Checked = True
            mouse("OnMouseDown", 10, 10)
            mouse("OnMouseMove", 40, 30)
            Assert.True(edgeIsDrawn())
        End Using
    End Sub
End Class
