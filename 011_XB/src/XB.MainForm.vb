' Turns a list of found files into the entries of the view board and the main list view, then
' loads their pictures. DispFindFile fills dsCurrentBmp and can add heading entries between
' groups. Pictures load in one of two ways. In the synchronous case a second pass over the results
' loads them at once. In the background case each started load is counted in LoadStartCount, and
' Bitmap_LoadComplete counts finished loads in LoadItemCount. timSAVE_STATE_Tick polls until the
' two counts match, then rebuilds the tile image list, saves state and repaints.
Option Explicit On

Imports csCore
Imports csCore.Data
Imports csCore.Forms

Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.ComponentModel

Partial Public Class XB
    Inherits csCore.Forms.csXBForm


    ''' <summary>
    ''' Returns the number of file entries processed, which is the slots used in dsCurrentBmp minus
    ''' the heading slots. Example: three files in two albums with AlbumViewBreaker set give five
    ''' slots (two headings plus three files) and BreakerCount 2, so it returns 3. When Async is
    ''' True, pictures arrive later, and timSAVE_STATE_Tick finishes the display.
    ''' </summary>
    Private Function DispFindFile(ByVal FindType As xbFindType, ByVal Result() As csFileInfo, ByVal UserOption As UserOptionInfo, Optional ByVal Async As Boolean = False) As Integer
        Dim il As System.Windows.Forms.ImageList = Nothing
        Dim lsi As csCore.Forms.csListViewItem
        Dim lsiColl As New List(Of csCore.Forms.csListViewItem)

        ' The wait cursor is only set when loading runs in the background, and timSAVE_STATE_Tick
        ' sets it back to the default once every counted load has completed.
        If isThumbnailBitmapMemory <> xbThumbnailBitmapMemory.no_all AndAlso Async Then Me.Cursor = Cursors.WaitCursor

        'Data

        Dim i As Integer
        Dim pBreaker As String
        Dim pTagBreaker As String

        pBreaker = ""
        pTagBreaker = ""

        SetViewBoard(FindType, UserOption)

        '全体Max数取得
        i = 0
        ' Kept apart from i, which also counts heading slots, so the status text can show progress
        ' against the real number of results.
        Dim ResultCount As Integer = Result.Count
        ' These counters are shared with Bitmap_LoadComplete and timSAVE_STATE_Tick, so they are
        ' reset before any load of this call can start.
        LoadItemCount = 0
        LastAsync = Async
        BreakerCount = 0
        ' DisplayItemCount is only reset for background loading, the only case the completion
        ' timer is started. The timer waits for the loads started below (LoadStartCount); files
        ' that get no load are not counted.
        If Async Then DisplayItemCount = Result.Count
        ' Reset on every call so the timer's equality test counts only the loads started below.
        LoadStartCount = 0

        '汎用
        Dim s As String
        Dim wName As String
        Dim wTagName As String

        ' i is still 0 here, so the first status reads as 0 of ResultCount.
        tslSTATUS.Text = "検索結果を開いています( " & i & " / " & ResultCount & " )"
        ClearDisp()

        If Not IsNothing(CurrentVC) Then CurrentVC.OldIndexList = New List(Of Integer)
        Me.pnlVIEWBOARD.Refresh()


        ' Starts the 5 ms polling that detects the end of the background loads. It is only started
        ' in the same case where the wait cursor was set, so the cursor gets restored.
        If isThumbnailBitmapMemory <> xbThumbnailBitmapMemory.no_all AndAlso Async Then
            Me.timSAVE_STATE.Interval = 5
            Me.timSAVE_STATE.Enabled = True
        End If

        ' A fresh list on every call, so slot numbers start at 0 and match i in the loops below.
        dsCurrentBmp = New List(Of BitmapInfo)
        Me.Activate()

        ' timRefresh acts as a one-shot repaint trigger. Its tick handler disables it again, and
        ' the synchronous pass enables it when one page of items is ready.
        Me.timRefresh.Interval = 1

        ' The synchronous path fills a new square 24-bit ImageList in its second pass. The
        ' previous list is disposed before it is replaced. In the background path the image list
        ' is built in timSAVE_STATE_Tick instead.
        If Not Async Then

            il = New System.Windows.Forms.ImageList With {.ColorDepth = ColorDepth.Depth24Bit, .ImageSize = New Size(Me.TileSize, Me.TileSize)}

            If Not IsNothing(Me.lsvMAIN.LargeImageList) Then
                Me.lsvMAIN.LargeImageList.Dispose()
            End If
            Me.lsvMAIN.LargeImageList = Nothing
            Me.lsvMAIN.LargeImageList = il


        End If

        ' Tiles are twice as wide as they are tall. For example, a TileSize of 96 gives 192 by 96.
        Me.lsvMAIN.TileSize = New Size(Me.TileSize * 2, Me.TileSize)

        ' Columns follow DisplayType, while the entries below follow FindType. For generic file
        ' results the columns come from FileListViewItemTypeList, and the sub-items added later
        ' are matched to them by TypeName.
        If DisplayMode = xbDisplayMode.Library OrElse DisplayMode = xbDisplayMode.Viewer Then
            Select Case DisplayType
                Case xbFindType.Album
                    Me.lsvMAIN.Columns.Add("アルバム名", 500, HorizontalAlignment.Left)
                Case xbFindType.Tag
                    Me.lsvMAIN.Columns.Add("タグ名", 500, HorizontalAlignment.Left)
                Case xbFindType.Queue
                    Me.lsvMAIN.Columns.Add("キュー名", 500, HorizontalAlignment.Left)
                Case xbFindType.Keyword
                    Me.lsvMAIN.Columns.Add("キーワード", 500, HorizontalAlignment.Left)
                Case Else
                    For Each far In csCore.GlobalResource.FileListViewItemTypeList
                        Me.lsvMAIN.Columns.Add(far.Caption, far.Width, HorizontalAlignment.Left)
                    Next
            End Select
        ElseIf DisplayMode = xbDisplayMode.Explorer Then
            Me.lsvMAIN.Columns.Add("名前", 200, HorizontalAlignment.Left)
            Me.lsvMAIN.Columns.Add("種別", 200, HorizontalAlignment.Left)
            Me.lsvMAIN.Columns.Add("タグ", 200, HorizontalAlignment.Left)
        End If

        Dim bi As BitmapInfo

        ' i is the slot index in dsCurrentBmp. It runs ahead of the file count by the number of
        ' headings inserted so far.
        i = 0
        For Each f As csFileInfo In Result

            ' When Suspend is set the loop stops early, and the returned count covers only the
            ' files handled so far.
            If Suspend Then Exit For

            ' A heading slot is added whenever AlbumId differs from the previous file's AlbumId,
            ' so results sorted by album get one heading per run. For example, albums A, A, B give
            ' heading A, file, file, heading B, file.
            If AlbumViewBreaker AndAlso pBreaker <> f.AlbumId Then
                pBreaker = f.AlbumId
                wName = f.AlbumName
                dsCurrentBmp.Add(New BitmapInfo With {.Type = "breaker", .Text = wName})
                i += 1
                BreakerCount += 1
            End If

            ' Works like the album heading but compares the tag text of consecutive files. When
            ' both options are on, the album heading comes before the tag heading for the same
            ' file.
            If TagViewBreaker Then
                wTagName = ConvTagInfoToString(f.Tag)
                If pTagBreaker <> wTagName Then
                    pTagBreaker = wTagName
                    dsCurrentBmp.Add(New BitmapInfo With {.Type = "breaker", .Text = pTagBreaker})
                    i += 1
                    BreakerCount += 1
                End If
            End If

            ' The file entry goes into slot i, right after any heading just added, so
            ' dsCurrentBmp(i) below refers to this file.
            bi = New BitmapInfo
            bi.FileInfo = f
            bi.Type = "file"
            bi.FolderPath = f.FolderPath
            bi.FileName = f.FileName

            dsCurrentBmp.Add(bi)

            Select Case DisplayMode
                Case xbDisplayMode.Library, xbDisplayMode.PictureFolderMode, xbDisplayMode.Viewer
                    If FindType <> xbFindType.Explorer Then
                        ' For files that are not plain Windows files, pictures are loaded here
                        ' only in the background case. The synchronous case loads them in the
                        ' second pass.
                        If bi.FileInfo.InfoType <> csCore.csFileInfoType.WinFile Then
                            If Async AndAlso isThumbnailBitmapMemory <> xbThumbnailBitmapMemory.no_all Then
                                If Me.CurrentViewBoardImageSourceOption = xbImageSource.thumbnail Then
                                    ' The thumbnail path is the library path with each "library"
                                    ' replaced by "thumb". For example, "D:/x/library/a.jpg"
                                    ' becomes "D:/x/thumb/a.jpg". A file with no thumbnail starts
                                    ' no load and is not counted.
                                    s = Replace(f.FolderPath & "/" & f.FileName, "library", "thumb")
                                    If System.IO.File.Exists(s) Then
                                        AddHandler dsCurrentBmp(i).LoadComplete, AddressOf Bitmap_LoadComplete
                                        ' The handler is attached and the start is counted before
                                        ' LoadImage runs, so a completion can never be counted
                                        ' before its own start.
                                        LoadStartCount += 1
                                        dsCurrentBmp(i).LoadImage(s, i, Async)
                                    End If
                                Else

                                    s = f.FolderPath & "/" & f.FileName
                                    AddHandler dsCurrentBmp(i).LoadComplete, AddressOf Bitmap_LoadComplete
                                    LoadStartCount += 1
                                    dsCurrentBmp(i).LoadImage(s, i, Async, Me.TrackBar1.Maximum)
                                End If
                            End If
                        Else
                            ' A plain Windows file is loaded as a picture when CheckFile accepts
                            ' it. Otherwise its associated shell icon is drawn at the size
                            ' GetResize returns for TrackBar1.Maximum, and the unscaled icon
                            ' bitmap is closed.
                            If csCoreModulesFile.CheckFile(f.FolderPath & "/" & f.FileName, False) Then
                                s = f.FolderPath & "/" & f.FileName
                                AddHandler dsCurrentBmp(i).LoadComplete, AddressOf Bitmap_LoadComplete
                                LoadStartCount += 1
                                dsCurrentBmp(i).LoadImage(s, i, Async, Me.TrackBar1.Maximum)
                            Else
                                Dim ii As System.Drawing.Icon
                                ii = System.Drawing.Icon.ExtractAssociatedIcon(f.FolderPath & "/" & f.FileName)

                                dsCurrentBmp(i).SourceBmp = ii.ToBitmap

                                ii.Dispose()
                                ii = Nothing

                                Dim ss As Size = ImageModules.GetResize(Me.TrackBar1.Maximum, dsCurrentBmp(i).SourceBmp.Size, False)
                                Dim j, k As Integer
                                j = ss.Width
                                k = ss.Height

                                Dim b1 As New Bitmap(j, k)
                                Dim g1 As Graphics = Graphics.FromImage(b1)
                                g1.InterpolationMode = Me.ThumbnailInterpolationMode
                                g1.DrawImage(dsCurrentBmp(i).SourceBmp, 0, 0, j, k)
                                g1.Dispose()
                                ImageClose(dsCurrentBmp(i).SourceBmp)
                                dsCurrentBmp(i).SourceBmp = b1
                            End If
                            dsCurrentBmp(i).Text = f.FileName
                        End If

                    Else

                        ' Explorer results show folder and file icons instead of pictures.
                        Select Case f.InfoType
                            Case csCore.csFileInfoType.WinFolder
                                Dim d As New System.IO.DirectoryInfo(f.FolderPath)
                                Dim iconName As String
                                ' The cache key includes the folder's attributes, so folders with
                                ' the same attributes share one entry in imlEXPLORER.
                                iconName = "winfolder(" & d.Attributes & ")"
                                Dim j, k As Integer
                                If Me.imlEXPLORER.Images.ContainsKey(iconName) Then
                                    dsCurrentBmp(i).SourceBmp = Me.imlEXPLORER.Images.Item(iconName)
                                Else
                                    dsCurrentBmp(i).SourceBmp = csCore.PlatformWinModules.GetFolderIcon(f.FolderPath)
                                End If

                                Dim ss As Size = ImageModules.GetResize(Me.TrackBar1.Maximum, dsCurrentBmp(i).SourceBmp.Size, False)

                                j = ss.Width
                                k = ss.Height

                                Dim b1 As New Bitmap(j, k)
                                Dim g1 As Graphics = Graphics.FromImage(b1)
                                g1.InterpolationMode = Me.ThumbnailInterpolationMode
                                g1.DrawImage(dsCurrentBmp(i).SourceBmp, 0, 0, j, k)
                                g1.Dispose()

                                ImageClose(dsCurrentBmp(i).SourceBmp)
                                dsCurrentBmp(i).SourceBmp = b1
                                ' Only the first scaled icon for each key is stored in the cache,
                                ' so later folders with the same attributes reuse it.
                                If Me.imlEXPLORER.Images.ContainsKey(iconName) Then

                                Else
                                    Me.imlEXPLORER.Images.Add(iconName, b1)
                                End If

                                ' Takes the text after the last separator, e.g. "C:\a\b" gives
                                ' "b"; with no separator InStrRev returns 0 and the whole path
                                ' is kept.
                                dsCurrentBmp(i).Text = Mid(f.FolderPath, InStrRev(f.FolderPath, IO.Path.DirectorySeparatorChar) + 1)
                            Case csCore.csFileInfoType.WinFile
                                ' Files accepted by CheckFile get no bitmap in this branch. Only
                                ' the rest get their shell icon.
                                If csCoreModulesFile.CheckFile(f.FolderPath & "/" & f.FileName, False) Then

                                Else
                                    Dim ii As System.Drawing.Icon
                                    ii = System.Drawing.Icon.ExtractAssociatedIcon(f.FolderPath & "/" & f.FileName)

                                    dsCurrentBmp(i).SourceBmp = ii.ToBitmap

                                    ii.Dispose()
                                    ii = Nothing

                                    Dim ss As Size = ImageModules.GetResize(Me.TrackBar1.Maximum, dsCurrentBmp(i).SourceBmp.Size, False)
                                    Dim j, k As Integer
                                    j = ss.Width
                                    k = ss.Height

                                    Dim b1 As New Bitmap(j, k)
                                    Dim g1 As Graphics = Graphics.FromImage(b1)
                                    g1.InterpolationMode = Me.ThumbnailInterpolationMode
                                    g1.DrawImage(dsCurrentBmp(i).SourceBmp, 0, 0, j, k)
                                    g1.Dispose()
                                    ImageClose(dsCurrentBmp(i).SourceBmp)
                                    dsCurrentBmp(i).SourceBmp = b1
                                End If
                                dsCurrentBmp(i).Text = f.FileName
                        End Select
                    End If

                    ' List view items are built only when a Windows detail or tile view is in use.
                    ' They are collected in lsiColl and added in one call after the loop.
                    If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                        Dim fn As String = dsCurrentBmp(i).FolderPath & "/" & dsCurrentBmp(i).FileName

                        Select Case Me.DisplayType
                            Case xbFindType.Album
                                ' For grouped result types an item carries the album name and gets
                                ' no sub-items.
                                lsi = New csListViewItem(fn, dsCurrentBmp(i).FileInfo.AlbumName, "")
                            Case xbFindType.Tag
                                lsi = New csListViewItem(fn, dsCurrentBmp(i).FileInfo.AlbumName, "")
                            Case xbFindType.Queue
                                lsi = New csListViewItem(fn, dsCurrentBmp(i).FileInfo.AlbumName, "")
                            Case xbFindType.Keyword
                                lsi = New csListViewItem(fn, dsCurrentBmp(i).FileInfo.AlbumName, "")
                            Case xbFindType.Explorer
                                lsi = New csListViewItem(fn, dsCurrentBmp(i).FileName, "")
                            Case Else
                                lsi = New csListViewItem(fn, dsCurrentBmp(i).FileName, "")

                                For Each far In csCore.GlobalResource.FileListViewItemTypeList
                                    Select Case far.TypeName
                                        Case "FileName"
                                        Case "AlbumName"
                                            lsi.SubItems.Add(dsCurrentBmp(i).FileInfo.AlbumName)
                                        Case "Extension"
                                            ' Takes the extension including its dot. For example,
                                            ' "a.b.jpg" gives ".jpg". With no dot, InStrRev
                                            ' returns 0, Math.Max raises it to 1, and the whole
                                            ' name is shown.
                                            lsi.SubItems.Add(Mid(dsCurrentBmp(i).FileName, Math.Max(1, InStrRev(dsCurrentBmp(i).FileName, "."))))
                                        Case "FileSize"
                                            ' The size gets thousands separators. For example,
                                            ' 1234567 is shown as "1,234,567".
                                            lsi.SubItems.Add(Format(dsCurrentBmp(i).FileInfo.FileSize, "#,##0"))
                                        Case "TagName"
                                            lsi.SubItems.Add(ConvTagInfoToString(dsCurrentBmp(i).FileInfo.Tag))
                                        Case "Keyword"
                                            lsi.SubItems.Add(dsCurrentBmp(i).FileInfo.KeyWord)
                                        Case "Width"
                                            lsi.SubItems.Add(dsCurrentBmp(i).FileInfo.Width)
                                        Case "Height"
                                            lsi.SubItems.Add(dsCurrentBmp(i).FileInfo.Height)
                                    End Select
                                Next
                        End Select
                        ' DimIndex ties the list item back to its slot in dsCurrentBmp.
                        lsi.DimIndex = i
                        lsi.Selected = False
                        lsiColl.Add(lsi)
                    End If
                    '個別処理
                    If FindType = xbFindType.Album Then

                        dsCurrentBmp(i).Text = f.AlbumName
                    End If

                    If FindType = xbFindType.Tag Then
                        dsCurrentBmp(i).Text = f.AlbumName
                    End If

                    If FindType = xbFindType.Queue Then

                        dsCurrentBmp(i).Text = f.AlbumName
                    End If

                    If FindType = xbFindType.Keyword Then

                        dsCurrentBmp(i).Text = f.AlbumName
                    End If

                    If FindType = xbFindType.PDFビューア Then
                        dsCurrentBmp(i).Text = f.AlbumName
                    End If

                    If FindType = xbFindType.音楽再生 Then
                        dsCurrentBmp(i).Text = f.AlbumName
                    End If

                ' In Explorer display mode, items go straight into lsvMAIN rather than into
                ' lsiColl. Folders show their last path part and an empty type column.
                Case xbDisplayMode.Explorer
                    Select Case f.InfoType
                        Case csFileInfoType.WinFolder
                            lsi = Me.lsvMAIN.Items.Add(Mid(f.FolderPath, InStrRev(f.FolderPath, IO.Path.DirectorySeparatorChar) + 1))
                            lsi.SubItems.Add("")
                        Case csFileInfoType.WinFile
                            lsi = Me.lsvMAIN.Items.Add(dsCurrentBmp(i).FileName)
                            lsi.SubItems.Add("ファイル")

                        Case Else
                            lsi = Nothing
                    End Select

                Case Else
                    lsi = Nothing

            End Select

            ' This links the slot to the item built above, which tile mode needs in
            ' timSAVE_STATE_Tick to set ImageIndex.
            If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                dsCurrentBmp(i).lsvItem = lsi
            End If

            i += 1
            ' A limit of 0 means no limit. The limit is compared with i, which at this point
            ' includes heading slots. For example, with DispFileLimitAlbum 50 the loop stops once
            ' 50 slots are filled.
            If Me.DisplayMode = xbDisplayMode.Library Then
                If Me.DispFileLimitOption = "1" Then
                    Select Case FindType
                        Case xbFindType.AlbumFile
                            If Me.DispFileLimitAlbum <> 0 AndAlso i = Me.DispFileLimitAlbum Then Exit For
                        Case xbFindType.FindFile
                            If Me.DispFileLimitFind <> 0 AndAlso i = Me.DispFileLimitFind Then Exit For
                        Case xbFindType.TagTreeFile, xbFindType.TagFile
                            If Me.DispFileLimitTag <> 0 AndAlso i = Me.DispFileLimitTag Then Exit For
                        Case xbFindType.MiniAlbumFile
                            If Me.DispFileLimitMiniAlbum <> 0 AndAlso i = Me.DispFileLimitMiniAlbum Then Exit For

                    End Select
                End If
            End If
        Next

        If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
            ' All collected items are added in one call, and the list is then sorted by its first
            ' column in ascending order.
            Me.lsvMAIN.Items.AddRange(lsiColl.ToArray)
            Me.lsvMAIN.ListViewItemSorter = New csCore.Forms.ListViewCustomItemSorter(0, SortOrder.Ascending)
        End If

        ' The synchronous second pass walks the results again to load pictures in the UI thread.
        ' DoEvents keeps the window repainting while it runs.
        If Not Async Then

            If isThumbnailBitmapMemory <> xbThumbnailBitmapMemory.no_all Then Application.DoEvents()

            i = 0
            For Each f As csFileInfo In Result
                If Suspend Then Exit For
                ' Headings hold slots of their own in dsCurrentBmp, so i steps past them to the
                ' file's slot.
                Do While dsCurrentBmp(i).Type = "breaker" : i += 1 : Loop

                If isThumbnailBitmapMemory <> xbThumbnailBitmapMemory.no_all Then
                    Select Case FindType
                        Case xbFindType.Album
                            ' For album results, messages are pumped only on even slot indexes, so
                            ' pumping happens about half as often.
                            If i Mod 2 = 0 Then Application.DoEvents()
                        Case Else
                            Application.DoEvents()
                    End Select
                End If

                Select Case Me.DisplayMode
                    Case xbDisplayMode.Library, xbDisplayMode.PictureFolderMode
                        If Me.CurrentViewBoardImageSourceOption = xbImageSource.thumbnail Then
                            ' Pictures are loaded only when the memory option is yes or no_item.
                            If isThumbnailBitmapMemory = xbThumbnailBitmapMemory.yes OrElse isThumbnailBitmapMemory = xbThumbnailBitmapMemory.no_item Then
                                s = Replace(f.FolderPath & "/" & f.FileName, "library", "thumb")
                                If System.IO.File.Exists(s) Then
                                    dsCurrentBmp(i).LoadImage(s, i, Async)
                                End If
                            End If
                        Else
                            If isThumbnailBitmapMemory = xbThumbnailBitmapMemory.yes OrElse isThumbnailBitmapMemory = xbThumbnailBitmapMemory.no_item Then
                                s = f.FolderPath & "/" & f.FileName
                                ' The full picture is loaded first and then swapped for a
                                ' thumbnail at the size GetResize gives for TrackBar1.Maximum. The
                                ' full picture is closed after the swap.
                                dsCurrentBmp(i).LoadImage(s, i, Async)

                                Dim ss As Size = ImageModules.GetResize(Me.TrackBar1.Maximum, dsCurrentBmp(i).SourceBmp.Size, False)
                                Dim j, k As Integer
                                j = ss.Width
                                k = ss.Height

                                Dim b1 As New Bitmap(j, k)
                                b1 = dsCurrentBmp(i).SourceBmp.GetThumbnailImage(j, k, New Image.GetThumbnailImageAbort(AddressOf dummy), IntPtr.Zero)
                                ImageClose(dsCurrentBmp(i).SourceBmp)
                                dsCurrentBmp(i).SourceBmp = b1
                            End If
                        End If

                    Case xbDisplayMode.Explorer

                    Case xbDisplayMode.AudioFileMode



                    Case xbDisplayMode.ANIMEMode

                    Case xbDisplayMode.MovieMode

                    Case Else

                End Select

                ' il exists only in this synchronous path. Each bitmap's position in it becomes
                ' the item's ImageIndex.
                If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
                    If Not IsNothing(dsCurrentBmp(i).SourceBmp) Then
                        il.Images.Add(dsCurrentBmp(i).SourceBmp)
                        dsCurrentBmp(i).lsvItem.ImageIndex = il.Images.Count - 1

                    End If
                End If

                i += 1
                If Me.DisplayMode = xbDisplayMode.Library Then
                    If Me.DispFileLimitOption = "1" Then
                        Select Case FindType
                            Case xbFindType.AlbumFile
                                If Me.DispFileLimitAlbum <> 0 AndAlso i = Me.DispFileLimitAlbum Then Exit For
                            Case xbFindType.FindFile
                                If Me.DispFileLimitFind <> 0 AndAlso i = Me.DispFileLimitFind Then Exit For
                            Case xbFindType.TagTreeFile, xbFindType.TagFile
                                If Me.DispFileLimitTag <> 0 AndAlso i = Me.DispFileLimitTag Then Exit For
                            Case xbFindType.MiniAlbumFile
                                If Me.DispFileLimitMiniAlbum <> 0 AndAlso i = Me.DispFileLimitMiniAlbum Then Exit For

                        End Select
                    End If
                End If

                If isThumbnailBitmapMemory <> xbThumbnailBitmapMemory.no_all Then
                    ' Progress subtracts the heading slots so that only files are shown.
                    tslSTATUS.Text = "検索結果を開いています( " & i - BreakerCount & " / " & ResultCount & " )"
                    ScrollValueSet()

                    Select Case CurrentViewBoardDispTimingOption
                        Case "item"
                            ' In "item" timing, one repaint is triggered when the slot count
                            ' equals one page of cells. For example, 4 rows by 5 columns triggers
                            ' it at 20.
                            If NowPaintInfo.PageRowCount * NowPaintInfo.PageColumnCount = i Then Me.timRefresh.Enabled = True
                        Case "full"
                    End Select

                End If
            Next
            tslSTATUS.Text = "画像を読み込みました"
            ' The synchronous path saves the view state here. The background path does it in
            ' timSAVE_STATE_Tick.
            SaveState(FindType, Nothing)
        End If

        tslSTATUS.Text = "検索結果を開いています( " & i - BreakerCount & " / " & ResultCount & " )"
        ScrollValueSet()
        DispTargetInfo()
        Me.pnlVIEWBOARD.Refresh()

        Return i - BreakerCount
    End Function

    ''' <summary>
    ''' Disables itself first, so each enable gives exactly one repaint.
    ''' </summary>
    Private Sub timRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timRefresh.Tick
        Me.timRefresh.Enabled = False
        Me.pnlVIEWBOARD.Refresh()

    End Sub

    ''' <summary>
    ''' Counts one finished load. sender and the index argument are not used.
    ''' </summary>
    Private Sub Bitmap_LoadComplete(ByVal sender As Object, ByVal e As Integer)
        ' LoadComplete can be raised by background loaders, so the counter is only changed
        ' under SyncObject; timSAVE_STATE_Tick compares it with LoadStartCount to decide
        ' that loading has finished.
        SyncLock SyncObject
            LoadItemCount += 1
        End SyncLock
    End Sub


    Private Sub timSAVE_STATE_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSAVE_STATE.Tick

        ' Loading counts as finished when every counted start has completed. If no loads were
        ' started, both counts are 0 and the first tick finishes at once.
        If LoadStartCount = LoadItemCount Then
            PaintIndex = -1
            Me.timSAVE_STATE.Enabled = False
            tslSTATUS.Text = "検索結果を開いています( " & LoadItemCount & " / " & DisplayItemCount & " )"

            If Not IsNothing(Me.lsvMAIN.LargeImageList) Then
                Me.lsvMAIN.LargeImageList.Dispose()
            End If
            Me.lsvMAIN.LargeImageList = Nothing

            ' In tile mode a new image list is built from every slot that has a bitmap, and it
            ' replaces the list disposed above.
            If UseViewMode_Win_Tile Then
                Dim bmpColl As New List(Of System.Drawing.Bitmap)
                Dim p As Integer
                p = 0
                Dim ili As New System.Windows.Forms.ImageList With {.ColorDepth = ColorDepth.Depth24Bit, .ImageSize = New Size(Me.TileSize, Me.TileSize)}
                For Each bim In dsCurrentBmp
                    ' Entries without a bitmap (headings, files that got none) take no slot in
                    ' ili, so ImageIndex is the bitmap's position in ili.
                    If IsNothing(bim.SourceBmp) Then Continue For
                    bmpColl.Add(bim.SourceBmp)
                    bim.lsvItem.ImageIndex = p
                    p += 1
                Next
                ili.Images.AddRange(bmpColl.ToArray)
                bmpColl = Nothing

                ' If assigning the list throws, one retry is made with each side 10 pixels
                ' smaller. A second failure leaves no image list on the view.
                Try
                    Me.lsvMAIN.LargeImageList = ili
                Catch ex As Exception
                    Try
                        ili.ImageSize = New Size(Me.TileSize - 10, Me.TileSize - 10)
                        Me.lsvMAIN.LargeImageList = ili

                    Catch
                    End Try
                End Try
            End If

            Me.tsbLOCATIONMOVE_PARENT.Enabled = True
            PictureToolEnabledControl(True)
            Dim ds As DispState
            ' The state of DisplayType is read and then saved again with its cr value.
            ds = GetState(DisplayType)
            SaveState(DisplayType, ds.cr)
            ' Library mode repaints the view board, and every other mode repaints PreviewView1.
            If DisplayMode = xbDisplayMode.Library Then
                Me.pnlVIEWBOARD.Refresh()
            Else
                Me.PreviewView1.Refresh()
            End If
            ' Undoes the wait cursor that DispFindFile sets for background loading.
            Me.Cursor = Cursors.Default


        End If

    End Sub

End Class
