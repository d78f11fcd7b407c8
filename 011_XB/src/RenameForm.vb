' Builds a numbering plan for one album folder, LibraryPath/AlbumID, when the execute button is
' clicked; the caller sets these properties before showing the form. Each file accepted by
' CheckFile gets a seven-digit sequence name that keeps its extension, plus a timestamp name where
' that target already exists. The form then closes with an OK result.
Imports System.IO

Imports csCore
Imports csCore.Forms
Imports csCore.Lib.Arc
Imports csCore.PRTLib

Public Class RenameForm

    ''' <summary>
    ''' Per-file plan entry: current path, numbered target path, and a temporary path for when the
    ''' target already exists.
    ''' </summary>
    Private Structure xbRenameFileInfo
        Public AlbumID As String
        Public FileName As String
        Public NowFileName As String
        Public NewFileName As String
        Public TempFileName As String
    End Structure

    Private c_LibraryPath As String
    Private c_ThumbPath As String
    Private c_IndexPath As String
    Private c_TagList As List(Of TagInfo)
    Private c_AlbumID As String
    Private c_AlbumName As String

    Public Property LibraryPath As String
        Get
            Return c_LibraryPath
        End Get
        Set(value As String)
            c_LibraryPath = value
        End Set
    End Property

    Public Property ThumbPath As String
        Get
            Return c_ThumbPath
        End Get
        Set(value As String)
            c_ThumbPath = value
        End Set
    End Property

    Public Property IndexPath As String
        Get
            Return c_IndexPath
        End Get
        Set(value As String)
            c_IndexPath = value
        End Set
    End Property

    Public Property TagList As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(value As List(Of TagInfo))
            c_TagList = value
        End Set
    End Property

    Public Property AlbumID As String
        Get
            Return c_AlbumID
        End Get
        Set(value As String)
            c_AlbumID = value
        End Set
    End Property

    Public Property AlbumName As String
        Get
            Return c_AlbumName
        End Get
        Set(value As String)
            c_AlbumName = value
        End Set
    End Property

    Private Sub cmdEXEC_Click(sender As Object, e As EventArgs) Handles cmdEXEC.Click
        Dim renameFiles As New List(Of xbRenameFileInfo)
        Dim renameFile As xbRenameFileInfo
        Dim tFile As String
        Dim Cnt As Integer
        Dim FMT As String

        ' Seven-digit zero padding turns counter 1 into 0000001, so names sort in number order up
        ' to 9999999.
        FMT = "0000000"
        Try
            Cnt = 0
            ' Numbering follows the order GetFiles returns, which .NET does not guarantee to be
            ' alphabetical.
            For Each tFile In IO.Directory.GetFiles(LibraryPath & "/" & Me.AlbumID)
                If CheckFile(tFile, True) Then
                    renameFile = New xbRenameFileInfo
                    renameFile.NowFileName = tFile
                    ' For example, the third accepted file photo.JPG becomes 0000003.JPG in the
                    ' same folder.
                    renameFile.NewFileName =
                        System.IO.Path.GetDirectoryName(renameFile.NowFileName) & "/" &
                        Format(Cnt + 1, FMT) &
                        System.IO.Path.GetExtension(renameFile.NowFileName)
                    renameFiles.Add(renameFile)
                    Cnt += 1
                End If
            Next tFile

            ' With no accepted files, warn and return without setting DialogResult, leaving the
            ' form open.
            If Cnt = 0 Then
                MsgBox("指定されたフォルダにファイルが存在しません")
                Exit Sub
            End If

            For Cnt = 0 To renameFiles.Count - 1
                renameFile = renameFiles(Cnt)
                ' A target such as 0000001.jpg may already exist; the temporary name uses the
                ' current time down to microseconds.
                If IO.File.Exists(renameFile.NewFileName) Then
                    renameFile.TempFileName =
                        System.IO.Path.GetDirectoryName(renameFile.NowFileName) & "/" &
                        Format(Now(), "yyyy.MM.dd.HH.mm.ss.ffffff") &
                        Path.GetExtension(renameFile.NowFileName)

                End If
            Next Cnt
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Any failure, such as a missing album folder, is shown and the form stays open.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
