Imports csCore.Lib.Anime

Public Class AnimeTests
    Private Shared Function SavePicture(folder As String, name As String, c As Color) As String
        Dim path = IO.Path.Combine(folder, name)
        Using bmp As New Bitmap(40, 40)
            Using g = Graphics.FromImage(bmp)
                g.Clear(c)
            End Using
            bmp.Save(path, Imaging.ImageFormat.Jpeg)
        End Using
        Return path
    End Function

    <Fact>
    Public Sub FadeDrawsATransitionFrameBetweenTwoPictures()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(folder)
        Dim panel As New Panel With {.Width = 40, .Height = 40}
        Dim show As New ScreenAnimate(panel)
        show.InitialSettings()
        show.Add(SavePicture(folder, "a.jpg", Color.Red))
        show.Add(SavePicture(folder, "b.jpg", Color.Blue))
        show.AnimateType = ScreenAnimate.AnimateTypeInfo.Fade
        show.HoldTime = 0
        show.AnimateStart()
        Using frame As New Bitmap(40, 40)
            Using g = Graphics.FromImage(frame)
                For i = 1 To 20
                    show.Paint(New PaintEventArgs(g, New Rectangle(0, 0, 40, 40)))
                Next
            End Using
            Dim p = frame.GetPixel(20, 20)
            Assert.True(p.R > 60 AndAlso p.B > 60, $"expected a blend of red and blue, got {p}")
        End Using
        show.AnimateStop()
    End Sub
End Class
