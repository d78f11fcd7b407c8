Imports csCore.Lib.Anime

Public Class AnimeTests
    Private Shared Function SavePicture(folder As String, name As String, gradient As Boolean) As String
        Dim path = IO.Path.Combine(folder, name)
        Using bmp As New Bitmap(40, 40)
            For x = 0 To 39
                For y = 0 To 39
                    bmp.SetPixel(x, y, If(gradient, Color.FromArgb(0, x * 6, 255), Color.Red))
                Next
            Next
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    Private Shared Function Differs(frame As Bitmap, picture As Bitmap) As Boolean
        For x = 0 To 39
            For y = 0 To 39
                Dim a = frame.GetPixel(x, y), b = picture.GetPixel(x, y)
                If Math.Abs(CInt(a.R) - b.R) + Math.Abs(CInt(a.G) - b.G) + Math.Abs(CInt(a.B) - b.B) > 40 Then Return True
            Next
        Next
        Return False
    End Function

    ' Each of the 29 effects, played by ScreenAnimate between a red picture and a blue-green one,
    ' starts on the first picture, then draws frames that show the second picture and are neither
    ' picture as it is, and plays on past the end of its transition (the next effect's Init and
    ' the previous one's Dispose) without an error.
    <Fact>
    Public Sub EveryEffectDrawsFramesBetweenTwoPictures()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(folder)
        Dim first = SavePicture(folder, "a.png", False), second = SavePicture(folder, "b.png", True)
        Using red As New Bitmap(first), grad As New Bitmap(second), panel As New Panel With {.Width = 40, .Height = 40}
            For Each t As ScreenAnimate.AnimateTypeInfo In [Enum].GetValues(GetType(ScreenAnimate.AnimateTypeInfo))
                If t = ScreenAnimate.AnimateTypeInfo.Random Then Continue For
                Dim show As New ScreenAnimate(panel)
                show.InitialSettings()
                show.Add(first)
                show.Add(second)
                show.AnimateType = t
                show.HoldTime = 0
                show.AnimateStart()
                Dim between = False
                Using frame As New Bitmap(40, 40)
                    For i = 1 To 60
                        Using g = Graphics.FromImage(frame)
                            show.Paint(New PaintEventArgs(g, New Rectangle(0, 0, 40, 40)))
                        End Using
                        If i = 1 Then
                            Assert.False(Differs(frame, red), $"{t}: the first frame is not the first picture")
                        ElseIf Differs(frame, red) AndAlso Differs(frame, grad) AndAlso frame.GetPixel(20, 20).B > 60 Then
                            between = True
                        End If
                    Next
                End Using
                show.AnimateStop()
                Assert.True(between, $"{t}: no frame between the two pictures")
            Next
        End Using
    End Sub
End Class
