Imports csCore.Lib.Arc

' The archiver DLL wrappers (ImportArchiveForDLL) on the native stand-ins of stubs/native.
<Collection("libs dialogs")>
Public Class ArchiveTests
    Public Sub New()
        UsePictureTypes()
    End Sub

    ''' <summary>Packs a.jpg, sub/b.png and note.txt with the command-line tool of the kind.</summary>
    Private Shared Function MakeArchive(folder As String, kind As String, Optional password As String = "") As String
        Dim src = Path.Combine(folder, "src")
        WritePictures(src)
        Select Case kind
            Case "zip" : Run("zip", If(password = "", "", "-P " & password & " ") & "-q -r ../album.zip .", src)
            Case "lzh" : Run("jlha", "aq ../album.lzh a.jpg sub/b.png note.txt", src)
            Case "7z" : Run("7z", "a -bd ../album.7z .", src)
        End Select
        Return Path.Combine(folder, "album." & kind)
    End Function

    Private Shared Function Wrapper(kind As String) As ArcBaseClass
        Select Case kind
            Case "zip" : Return New ZIPLib()
            Case "lzh" : Return New LHALib()
            Case Else : Return New SevenZipLib()
        End Select
    End Function

    ' Each wrapper finds its DLL, accepts its archive, lists the two pictures in it (not the text
    ' file) and saves each, without its folder, into the album folder.
    <Theory>
    <InlineData("zip")>
    <InlineData("lzh")>
    <InlineData("7z")>
    Public Sub WrapperImportsThePicturesOfAnArchive(kind As String)
        Dim folder = NewFolder(), arc = Wrapper(kind), file = MakeArchive(folder, kind)
        Assert.True(arc.Exists())
        Assert.True(arc.CheckArchive(file))
        Assert.True(arc.GetImages(file))
        Assert.Equal({"a.jpg", "b.png"}, arc.Images.Select(Function(i) i.FileName).OrderBy(Function(s) s))
        Dim dest = Path.Combine(folder, "album")
        For i = 0 To arc.ImageCount - 1
            Assert.True(arc.SaveImages(file, dest, i))
            Assert.Equal(Path.Combine(dest, arc.Images(i).FileName), arc.SavedImagePath)
        Next
        Assert.Equal("album", arc.FileName)
        Assert.True(IsPicture(Path.Combine(dest, "b.png"), 20))
        ' Only the extension is cut from the archive's name.
        Dim dotted = Path.Combine(folder, "my.album." & kind)
        IO.File.Move(file, dotted)
        Assert.True(arc.SaveImages(dotted, dest, 0))
        Assert.Equal("my.album", arc.FileName)
    End Sub

    ' A password-protected ZIP asks for the password: the right one imports, a wrong one is
    ' asked again, and cancelling then ends with an error.
    <Fact>
    Public Sub PasswordZipImportsWithTheRightPasswordOnly()
        Dim folder = NewFolder(), file = MakeArchive(folder, "zip", "secret")
        Dim typed As Func(Of String, Func(Of PasswordForm, String)) = Function(pw As String) Function(f As PasswordForm)
                                               f.Controls.Find("txtPASSWORD", True)(0).Text = pw
                                               Return "cmdOK"
                                           End Function
        Dim right As New ZIPLib()
        Assert.Equal(1, Answering(Of PasswordForm)(Sub() right.GetImages(file), typed("secret")))
        Assert.True(right.isPassword)
        Assert.True(right.SaveImages(file, folder, 0))
        Assert.True(IsPicture(right.SavedImagePath, If(right.Images(0).FileName = "b.png", 20, 12)))

        Dim wrong As New ZIPLib(), err As Exception = Nothing
        Assert.Equal(2, Answering(Of PasswordForm)(Sub() err = Record.Exception(Sub() wrong.GetImages(file)),
                                                   typed("wrong"), Function(f) "cmdCANCEL"))
        Assert.NotNull(err)
        Assert.False(wrong.SaveImages(file, folder, 0))
    End Sub

    ' What a wrapper can't handle is refused: an archive of another kind, a missing entry, and a
    ' DLL that is not installed.
    <Fact>
    Public Sub WrapperRefusesWhatItCannotHandle()
        Dim folder = NewFolder(), zip = MakeArchive(folder, "zip")
        Assert.False(New LHALib().CheckArchive(zip))
        Assert.False(New SevenZipLib().CheckArchive(zip))
        Dim arc As New ZIPLib()
        Assert.True(arc.GetImages(zip))
        arc.Images(0) = New ArcBaseClass.arFileInfo With {.ArcFileName = "gone.jpg", .FileName = "gone.jpg"}
        Assert.False(arc.SaveImages(zip, folder, 0))
        Assert.Equal("", arc.SavedImagePath)
        arc.DLLName = "nosuch32.dll"
        Assert.False(arc.Exists())
    End Sub
End Class
