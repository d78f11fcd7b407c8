Option Strict On
Option Explicit On

Imports System.Xml

''' <summary>
''' Keeps album catalogs (the catalog.xif file in each album folder) in memory as XmlDocuments,
''' hands one out at a time through CurrentAlbumDoc, and tracks which albums were read so they can
''' be written back or dropped later.
''' </summary>
Public Class LibraryCatalogManager

    ''' <summary>
    ''' Cache of loaded catalogs, searched linearly by AlbumID; lookups return the first entry whose
    ''' AlbumID matches.
    ''' </summary>
    Private AlbumCatalogs As New List(Of AlbumCatalogInfo)
    Private TagCatalogs As New List(Of TagCatalogInfo)
    Private KeywordCatalogs As New List(Of KeywordCatalogInfo)

    ''' <summary>
    ''' Albums handed out by LoadAlbumCatalog, written back by SaveStackAlbums and cleared by
    ''' ResetStackAlbums.
    ''' </summary>
    Private StackAlbums As New List(Of String)
    ''' <summary>
    ''' Albums loaded on demand although their UseLCM flag is off; ResetTempAlbums drops their cache
    ''' entries.
    ''' </summary>
    Private TempAlbums As New List(Of String)
    Private StackTags As New List(Of String)
    Private TempTags As New List(Of String)

    Public Property OwnerForm As System.Windows.Forms.Form
    Public Property DataFolderPath As String
    Public Property LibraryFolderPath As String
    Public Property IndexFolderPath As String
    Public Property AlbumList As List(Of AlbumInfo)
    Public Property TagList As List(Of TagInfo)
    Public Property KeywordList As List(Of KeywordInfo)

    ''' <summary>
    ''' Set by LoadAlbumCatalog to the cached entry's own document object, so edits made through it
    ''' change the cache directly, without SetAlbumDoc.
    ''' </summary>
    Public Property CurrentAlbumDoc As System.Xml.XmlDocument
    Public Property CurrentTagDoc As System.Xml.XmlDocument
    Public Property CurrentKeywordDoc As System.Xml.XmlDocument

    Public Sub New(owner As Form)
        OwnerForm = owner
    End Sub

    ''' <summary>
    ''' AlbumList and LibraryFolderPath must be set first; otherwise the resulting exception is
    ''' shown in a message box and False is returned. Every cache is replaced, so any unsaved
    ''' in-memory catalog changes are lost.
    ''' </summary>
    Public Function Init() As Boolean
        Try
            AlbumCatalogs = New List(Of AlbumCatalogInfo)
            TagCatalogs = New List(Of TagCatalogInfo)
            KeywordCatalogs = New List(Of KeywordCatalogInfo)
            StackAlbums = New List(Of String)
            TempAlbums = New List(Of String)
            StackTags = New List(Of String)
            TempTags = New List(Of String)

            Dim dlg As New SplashForm
            Try
                Dim prgValue As Integer = 0
                ' The maximum counts every album, but the counter below advances only for UseLCM
                ' albums, so with 10 albums of which 4 use the catalog the splash ends at "4 /
                ' 10".
                Dim prgMax As Integer = AlbumList.Count

                dlg.prgValue = prgValue
                dlg.prgMaximum = prgMax

                dlg.Text = "カタログ読込中"
                dlg.Show(OwnerForm)

                For Each act In AlbumList
                    If act.UseLCM = True Then
                        ' Lets the splash form repaint between file loads, since the loop runs on
                        ' the UI thread.
                        Application.DoEvents()

                        Dim AlbumID = act.DirectoryName
                        Dim Album = ProjectEdit.GetAlbumName(LibraryFolderPath, AlbumList, AlbumID)
                        Dim AlbumFolderPath = LibraryFolderPath & "/" & AlbumID
                        prgValue += 1
                        dlg.PerformStep()
                        dlg.Msg = "カタログ読込中【" & Album & "】( " & prgValue & " / " & prgMax & " )"
                        dlg.Activate()

                        Dim XIF As String = AlbumFolderPath & "/catalog.xif"

                        ' An album without catalog.xif gets no cache entry, and a later
                        ' LoadAlbumCatalog for it returns False.
                        If System.IO.File.Exists(XIF) = True Then
                            Dim c As AlbumCatalogInfo
                            c.AlbumID = AlbumID
                            c.Path = XIF
                            c.Document = New XmlDocument
                            ' With no resolver, external DTDs and entities referenced by the file
                            ' are not fetched while loading.
                            c.Document.XmlResolver = Nothing
                            c.Document.Load(XIF)
                            c.FileIndex = New List(Of String)

                            ' FileIndex follows the document order of file elements under root,
                            ' and GetAlbumFileIndex reports positions in this order. A file
                            ' element without a Name attribute throws, which makes Init return
                            ' False.
                            For Each col As XmlNode In c.Document.Item("root").GetElementsByTagName("file")
                                c.FileIndex.Add(col.Attributes.GetNamedItem("Name").Value)
                            Next

                            c.Update = False
                            AlbumCatalogs.Add(c)
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Rethrows so that the Finally closes the splash before the outer handler shows
                ' the message.
                Throw
            Finally
                dlg.Close()
                dlg.Dispose()
                dlg = Nothing
            End Try
            Init = True
        Catch MyEx As Exception
            MessageBox.Show(MyEx.Message)
            Init = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the file is missing, while parse errors propagate. The entry is appended
    ''' without checking for an existing one, so callers remove or look up first.
    ''' </summary>
    Private Function AddAlbumCatalog(AlbumID As String) As Boolean
        Try
            Dim XIF As String = LibraryFolderPath & "/" & AlbumID & "/catalog.xif"

            If System.IO.File.Exists(XIF) = True Then
                Dim c As AlbumCatalogInfo
                c.AlbumID = AlbumID
                c.Path = XIF
                c.Document = New XmlDocument
                c.Document.XmlResolver = Nothing
                c.Document.Load(XIF)
                c.FileIndex = New List(Of String)

                For Each col As XmlNode In c.Document.Item("root").GetElementsByTagName("file")
                    c.FileIndex.Add(col.Attributes.GetNamedItem("Name").Value)
                Next

                c.Update = False
                AlbumCatalogs.Add(c)

                Return True
            End If

            Return False

        Catch MyEx As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' LastReadAlbumID is cleared first so that a later LoadAlbumCatalog for the same ID does not
    ''' return early for a document that is no longer cached. Errors are swallowed and reported as
    ''' False.
    ''' </summary>
    Public Function RemoveAlbumCatalog(AlbumID As String) As Boolean
        Try
            If LastReadAlbumID = AlbumID Then LastReadAlbumID = Nothing
            Dim Index As Integer = GetAlbumCatalogIndex(AlbumID)

            If Index <> -1 Then
                AlbumCatalogs.Remove(AlbumCatalogs(Index))
                Return True
            End If

            Return False
        Catch MyEx As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rereads the catalog from disk and discards in-memory changes. An album with UseLCM off, or
    ''' one missing from AlbumList, is left uncached, and True is still returned.
    ''' </summary>
    Public Function RefreshAlbumCatalog(AlbumID As String) As Boolean
        Try
            RemoveAlbumCatalog(AlbumID)

            Dim Index As Integer = ProjectEdit.GetAlbumIndex(AlbumList, AlbumID)

            If Index <> -1 Then
                If AlbumList(Index).UseLCM = True Then
                    AddAlbumCatalog(AlbumID)
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ID of the last successful LoadAlbumCatalog call; it is cleared on failure and on removal.
    ''' </summary>
    Private LastReadAlbumID As String
    Public Function LoadAlbumCatalog(AlbumID As String) As Boolean
        Try
            ' A repeat request for the same album returns at once and leaves CurrentAlbumDoc
            ' untouched, so the caller sees whatever it holds at that moment.
            If LastReadAlbumID = AlbumID Then
                Return True
            End If

            Dim Index As Integer = GetAlbumCatalogIndex(AlbumID)

            LastReadAlbumID = AlbumID

            ' The ID is recorded before success is known, so SaveStackAlbums also retries IDs that
            ' failed to load.
            If StackAlbums.Contains(AlbumID) = False Then
                StackAlbums.Add(AlbumID)
            End If

            If Index <> -1 Then
                CurrentAlbumDoc = AlbumCatalogs(Index).Document
                Return True
            Else
                Index = ProjectEdit.GetAlbumIndex(AlbumList, AlbumID)

                If Index <> -1 Then
                    If AlbumList(Index).UseLCM = True Then
                        AddAlbumCatalog(AlbumID)
                        Index = GetAlbumCatalogIndex(AlbumID)
                        If Index = -1 Then
                            LastReadAlbumID = Nothing
                            CurrentAlbumDoc = Nothing
                            Return False
                        End If
                        CurrentAlbumDoc = AlbumCatalogs(Index).Document
                        Return True
                    Else
                        ' Albums with UseLCM off are still loaded but marked temporary. Their
                        ' FileIndex stays empty, so GetAlbumFileIndex returns -1 for every file in
                        ' them.
                        If TempAlbums.Contains(AlbumID) = False Then
                            TempAlbums.Add(AlbumID)
                        End If
                        Dim c As AlbumCatalogInfo
                        c.AlbumID = AlbumID
                        c.Path = LibraryFolderPath & "/" & AlbumID & "/catalog.xif"
                        c.Document = New XmlDocument
                        c.Document.XmlResolver = Nothing
                        ' There is no existence check here: a missing file throws, and the handler
                        ' below clears LastReadAlbumID and rethrows.
                        c.Document.Load(c.Path)
                        c.FileIndex = New List(Of String)
                        c.Update = False
                        AlbumCatalogs.Add(c)

                        CurrentAlbumDoc = c.Document
                        Return True
                    End If
                Else
                    ' The ID is not in AlbumList at all.
                    CurrentAlbumDoc = Nothing
                    Return False
                End If
            End If

        Catch ex As Exception
            LastReadAlbumID = Nothing
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the cached document and writes it to the catalog path. The ByRef argument is never
    ''' reassigned, so the caller's variable is unchanged. Returns False, with nothing written, when
    ''' the album has no cache entry.
    ''' </summary>
    Public Function SaveAlbumCatalog(AlbumID As String, ByRef AlbumDoc As XmlDocument) As Boolean
        Try
            Dim Index As Integer = GetAlbumCatalogIndex(AlbumID)

            If Index <> -1 Then
                Dim Temp As AlbumCatalogInfo
                Temp = AlbumCatalogs(Index)
                Temp.Document = AlbumDoc
                ' The element is copied out, changed, and stored back at the same index, so the
                ' list entry itself carries the new document.
                AlbumCatalogs(Index) = Temp
                Temp.Document.Save(Temp.Path)

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Does the same replacement as SaveAlbumCatalog but leaves the file on disk untouched.
    ''' </summary>
    Public Function SetAlbumDoc(AlbumID As String, ByRef AlbumDoc As XmlDocument) As Boolean
        Try
            Dim Index As Integer = GetAlbumCatalogIndex(AlbumID)

            If Index <> -1 Then
                Dim Temp As AlbumCatalogInfo
                Temp = AlbumCatalogs(Index)
                Temp.Document = AlbumDoc
                AlbumCatalogs(Index) = Temp


                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Function ResetStackAlbums() As Boolean
        Try
            StackAlbums = New List(Of String)
            Return True
        Catch MyEx As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes each stacked album's cached document back to its file, in first-loaded order, and
    ''' each LoadAlbumCatalog call also moves CurrentAlbumDoc. An exception stops the loop and
    ''' returns False, leaving the later albums unsaved. The stack is kept; ResetStackAlbums clears
    ''' it.
    ''' </summary>
    Public Function SaveStackAlbums() As Boolean
        Try
            If StackAlbums.Count <> -1 Then
                For i = 0 To StackAlbums.Count - 1
                    If LoadAlbumCatalog(StackAlbums(i)) = True Then
                        SaveAlbumCatalog(StackAlbums(i), CurrentAlbumDoc)
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Removing from a list inside its own For Each would throw, so each pass removes one item,
    ''' exits the loop and starts over until the list is empty.
    ''' </summary>
    Public Function ResetTempAlbums() As Boolean
        Try
            While TempAlbums.Count <> 0

                For Each alb In TempAlbums
                    Dim Index As Integer = GetAlbumCatalogIndex(alb)

                    If Index <> -1 Then
                        ' Dropping the entry makes the next LoadAlbumCatalog reread the file from
                        ' disk.
                        RemoveAlbumCatalog(alb)
                    End If
                    TempAlbums.Remove(alb)
                    Exit For
                Next
            End While
            TempAlbums = New List(Of String)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first matching position, or -1 when the ID is absent or the cache is empty.
    ''' </summary>
    Private Function GetAlbumCatalogIndex(AlbumID As String) As Integer
        If AlbumCatalogs.Count <> 0 Then
            For i = 0 To AlbumCatalogs.Count - 1
                If AlbumCatalogs(i).AlbumID = AlbumID Then
                    Return i
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Gives the position of FileName among the catalog's file entries in document order, e.g. the
    ''' third file element gives 2. Returns -1 when the album is not cached or the name is not
    ''' listed.
    ''' </summary>
    Public Function GetAlbumFileIndex(AlbumID As String, FileName As String) As Integer
        Try
            Dim Index As Integer = GetAlbumCatalogIndex(AlbumID)

            If Index <> -1 Then
                If AlbumCatalogs(Index).FileIndex.Contains(FileName) = True Then
                    GetAlbumFileIndex = AlbumCatalogs(Index).FileIndex.IndexOf(FileName)
                Else
                    GetAlbumFileIndex = -1
                End If
            Else
                GetAlbumFileIndex = -1
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function RemoveTagCatalog(TagID As String) As Boolean
        Try
            Dim Index As Integer = GetTagCatalogIndex(TagID)

            If Index <> -1 Then
                TagCatalogs.Remove(TagCatalogs(Index))
                Return True
            End If

            Return False
        Catch MyEx As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes tag catalogs one at a time in the same way as ResetTempAlbums.
    ''' </summary>
    Public Function ResetTempTags() As Boolean
        Try
            While TempTags.Count <> 0

                For Each Tag In TempTags
                    Dim Index As Integer = GetTagCatalogIndex(Tag)

                    If Index <> -1 Then
                        RemoveTagCatalog(Tag)
                    End If
                    TempTags.Remove(Tag)
                    Exit For
                Next
            End While
            TempTags = New List(Of String)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function GetTagCatalogIndex(TagID As String) As Integer
        If TagCatalogs.Count <> 0 Then
            For i = 0 To TagCatalogs.Count - 1
                If TagCatalogs(i).TagID = TagID Then
                    Return i
                End If
            Next
        End If
        Return -1
    End Function

End Class
