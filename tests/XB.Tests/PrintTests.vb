Imports csCore.PRTLib

Public Class PrintTests
    <Fact>
    Public Sub MarginSettingFormHandsBackTheMarginsItWasGiven()
        ' Only the right margin is changed, to 25; OK must hand back the other three as given and
        ' set DialogResult to OK.
        Using f As New MarginSettingForm With {.MarginTop = 10, .MarginLeft = 20, .MarginRight = 30, .MarginBottom = 40}
            f.Show()
            f.nudMARGIN_RIGHT.Value = 25
            f.cmdOK.PerformClick()
            Assert.Equal({10, 20, 25, 40}, {f.MarginTop, f.MarginLeft, f.MarginRight, f.MarginBottom})
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    ''' <summary>
    ''' Writes a solid-colour PNG and returns a BitmapInfo that points at it only by folder and file
    ''' name.
    ''' </summary>
    Private Shared Function SavePicture(folder As String, name As String, w As Integer, h As Integer, c As Color) As csCore.BitmapInfo
        Using bmp As New Bitmap(w, h)
            Using g = Graphics.FromImage(bmp)
                g.Clear(c)
            End Using
            bmp.Save(IO.Path.Combine(folder, name), Imaging.ImageFormat.Png)
        End Using
        Dim bi As New csCore.BitmapInfo
        bi.FileInfo.FolderPath = folder
        bi.FileInfo.FileName = name
        Return bi
    End Function

    ' Two shown pictures give two pages, each picture fitted inside the 10 mm margins (39/100 inch)
    ' of an A4 sheet; margins handed back by MarginSettingForm move it; with a selection only the
    ' selected pictures are pages.
    <Fact>
    Public Sub PreviewLaysOutOnePictureAPageInsideTheMargins()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(folder)
        Dim wide = SavePicture(folder, "wide.png", 200, 100, Color.Red)
        Dim tall = SavePicture(folder, "tall.png", 100, 200, Color.Blue)
        ' A4 in hundredths of an inch (8.27 x 11.69 in), the units DrawPage works in.
        Dim sheet As New Rectangle(0, 0, 827, 1169)
        Using f As New PreviewForm With {.ContainerBmp = {wide, tall}, .SelectedItemCount = 0},
              page As New Bitmap(827, 1169), g = Graphics.FromImage(page)
            f.Show()
            Assert.Equal("1 / 2", f.lblPAGE.Text)
            Using shot As New Bitmap(f.pnlPREVIEW.Width, f.pnlPREVIEW.Height)
                f.pnlPREVIEW.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
                ' The preview's centre is red because page 1 is the wide picture.
                Assert.Equal(Color.Red.ToArgb, shot.GetPixel(shot.Width \ 2, shot.Height \ 2).ToArgb)
            End Using
            Dim inside = Rectangle.FromLTRB(39, 39, 827 - 39, 1169 - 39)
            ' Inside the 39 margins the area is 749 x 1091; 200x100 scaled to width 749 is 374
            ' high, centred at 39 + (1091 - 374) / 2 = 397.
            Assert.Equal(New Rectangle(39, 397, 749, 374), f.DrawPage(g, sheet, 0))
            Dim second = f.DrawPage(g, sheet, 1)
            ' The tall picture is limited by height instead, so it fills the full 1091.
            Assert.True(inside.Contains(second) AndAlso second.Height = 1091, second.ToString)

            Using m As New MarginSettingForm With {.MarginTop = f.MarginTop, .MarginLeft = f.MarginLeft, .MarginRight = f.MarginRight, .MarginBottom = f.MarginBottom}
                m.Show()
                ' Margins are in millimetres: left 50 mm is 197 and right 30 mm is 118 hundredths,
                ' leaving 827 - 197 - 118 = 512 wide, 256 high, centred at y 456.
                m.nudMARGIN_LEFT.Value = 50
                m.nudMARGIN_RIGHT.Value = 30
                m.cmdOK.PerformClick()
                f.SetMargins(m)
            End Using
            g.Clear(Color.White)
            Dim moved = f.DrawPage(g, sheet, 0)
            Assert.Equal(New Rectangle(197, 456, 512, 256), moved)
            Assert.Equal(Color.Red.ToArgb, page.GetPixel(moved.X + 5, moved.Y + 5).ToArgb)
            ' x 150 lies in the new left margin, so it stays white.
            Assert.Equal(Color.White.ToArgb, page.GetPixel(150, 500).ToArgb)
        End Using

        tall.Checked = True
        Using f As New PreviewForm With {.ContainerBmp = {wide, tall}, .SelectedItemCount = 1}
            f.Show()
            ' With one checked picture and SelectedItemCount 1, only that picture becomes a page,
            ' its path joined with "/".
            Assert.Equal({folder & "/tall.png"}, f.Pages.ToArray)
        End Using
    End Sub
End Class
