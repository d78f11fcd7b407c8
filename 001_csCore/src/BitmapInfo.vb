' Holds one image entry and loads its picture through an ImageLoader, either blocking or in the
' background. Each LoadImage call aborts a previous loader that is not still running, starts a new
' one and records progress in State. In background mode the loader's LoadComplete calls Complete,
' which stores the image, clears the loader and raises this class's LoadComplete with the loader's
' integer.
Imports System.Drawing
Imports System.IO

Public Class BitmapInfo
    Public SourceBmp As Image
    Public ThumbBmp As Image
    Public FStream As Stream
    Public ThumbSize As Integer
    Public FolderPath As String
    Public FileName As String
    Public FileInfo As csFileInfo
    Public Type As String
    Public Text As String
    Public Checked As Boolean
    Public HighLight As Boolean
    Public lsvItem As System.Windows.Forms.ListViewItem
    Public StatusFlg As StatusFlgInfo
    Public loader As ImageLoader
    ''' <summary>
    ''' State is 2 while a load runs, 1 once SourceBmp is set, and 0 after an exception; LoadImage
    ''' reads it to decide whether to abort the old loader.
    ''' </summary>
    Public State As Integer
    Public Sub New()

    End Sub

    Sub LoadImage(ByVal path As String, ByVal index As Integer, ByVal Async As Boolean)
        Try
            If IsNothing(loader) Then
            Else
                ' While a load runs, the call returns and the new path is dropped; otherwise
                ' Complete is detached first so the aborted loader cannot overwrite SourceBmp.
                If Not State = 2 Then
                    RemoveHandler loader.LoadComplete, AddressOf Complete
                    loader.Abort()
                Else
                    Exit Sub
                End If
            End If
            loader = Nothing
            loader = New ImageLoader(path)
            Dim a = loader
            ' Complete locks this same loader instance, so a completion raised on another thread
            ' waits until State is set here.
            SyncLock a
                If Async Then AddHandler loader.LoadComplete, AddressOf Complete
                State = 2
                If loader.LoadImage(Async) Then
                    SourceBmp = loader.Image
                End If
                ' In background mode State stays 2 until Complete runs; in blocking mode the
                ' loader stays referenced and is aborted by the next call.
                If Async Then

                Else
                    State = 1
                End If
            End SyncLock
        Catch ex As Exception
            State = 0
        End Try
    End Sub


    Sub LoadImage(ByVal path As String, ByVal index As Integer, ByVal Async As Boolean, ByVal newsize As Integer)
        Try
            If IsNothing(loader) Then
            Else
                If Not State = 2 Then
                    RemoveHandler loader.LoadComplete, AddressOf Complete
                    loader.Abort()
                Else
                    Exit Sub
                End If
            End If
            loader = Nothing
            loader = New ImageLoader(path)
            Dim a = loader
            SyncLock a
                If Async Then AddHandler loader.LoadComplete, AddressOf Complete
                State = 2
                If loader.LoadImage(index, Async, newsize) Then
                    SourceBmp = loader.Image
                End If
                If Async Then

                Else
                    State = 1
                End If
            End SyncLock
        Catch ex As Exception
            State = 0
        End Try
    End Sub

    Public Event LoadComplete(ByVal sender As Object, ByVal e As Integer)

    Private Sub Complete(ByVal e As Integer)
        If IsNothing(loader) Then Exit Sub
        ' The lock uses a local copy because loader is set to Nothing inside it, and the second
        ' check skips a completion that lost the race.
        Dim tl = loader
        SyncLock tl
            If IsNothing(loader) Then Exit Sub
            SourceBmp = loader.Image
            State = 1
            RemoveHandler loader.LoadComplete, AddressOf Complete
            loader = Nothing
            RaiseEvent LoadComplete(Me, e)
        End SyncLock
    End Sub
End Class
