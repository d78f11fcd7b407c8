' Provides a folder-browsing image viewer: a tree of special folders and drives, a thumbnail grid
' of the selected folder's pictures, and a large view of the chosen picture. Selecting a tree node
' fills ContainerBmp with thumbnails and ContainerDim with file paths, and setting ContainerDim
' rebuilds Images with one ImageInfo per path; an ImageInfo reads and scales its file on its own
' thread. Clicking a thumbnail sets Index and calls ImageDisp, which waits for that entry's load,
' clones its bitmaps into CurrentBm1 and CurrentCi1, and repaints pnlVIEW. ImageDisp(True), called
' on resize, reloads at the new panel size and starts fileload on th, which prefetches neighbours
' outward from Index and frees far ones. The UI thread and these worker threads share the
' ImageInfo bitmaps, and they coordinate by locking the ImageInfo object.
Imports csCore
Imports csCore.Forms

Public Class ExplorerView

    ''' <summary>現在表示しているファイルの親フォルダ</summary>
    Private c_FolderPath As String
    ''' <summary>現在表示しているファイルの名前</summary>
    Private c_FileName As String
    ''' <summary>
    ''' Full-size bitmap of the picture in the main view; pnlVIEW_Paint scales it into CurrentCi1
    ''' whenever CurrentCi1 is Nothing.
    ''' </summary>
    Private CurrentBm1 As Bitmap
    ''' <summary>
    ''' Copy of CurrentBm1 scaled to fit pnlVIEW, which is what is actually drawn; it is dropped on
    ''' resize so the next paint rebuilds it at the new size.
    ''' </summary>
    Private CurrentCi1 As Bitmap
    Private CurrentBm2 As Bitmap
    Private CurrentCi2 As Bitmap

    Private BookmarkBarWidth As Integer = 188

    ''' <summary>
    ''' Thumbnail cell size, used both when loading thumbnails in FindFileForExplorer and in the
    ''' thumbnail layout, so the two agree.
    ''' </summary>
    Private Const ThumbnailPCLSize As Integer = 120

    '=====================================================================================================================================
    '====================================================== Declaring PublicVariable =====================================================
    '=====================================================================================================================================

#Region "ExplorerView Public Variable"

    Public Property LibraryPath As String
        Get
            Return c_LibraryPath
        End Get
        Set(value As String)
            c_LibraryPath = value
        End Set
    End Property
    Public Property OwnerForm As csCore.Forms.csXBForm
        Get
            Return c_OwnerForm
        End Get
        Set(value As csCore.Forms.csXBForm)
            c_OwnerForm = value
        End Set
    End Property


    Public Property IMVBackColorOption As String
        Get
            Return c_IMVBackColorOption
        End Get
        Set(value As String)
            c_IMVBackColorOption = value
        End Set
    End Property
    Public Property IMVBackColor As Color
        Get
            Return c_IMVBackColor
        End Get
        Set(value As Color)
            c_IMVBackColor = value
        End Set
    End Property
    Public Property IMVBackColorOpacityOption As String
        Get
            Return c_IMVBackColorOpacityOption
        End Get
        Set(value As String)
            c_IMVBackColorOpacityOption = value
        End Set
    End Property
    Public Property IMVBackColorOpacityValue As Integer
        Get
            Return c_IMVBackColorOpacityValue
        End Get
        Set(value As Integer)
            c_IMVBackColorOpacityValue = value
        End Set
    End Property

#End Region


#Region "ExplorerView IMVModeVariable"

    ''' <summary>
    ''' Number of steps on each side of Index that fileload keeps loaded; entries further away are
    ''' disposed.
    ''' </summary>
    Private FastReadCount As Integer = 10

    '各種状態を表す変数群
    Private Class ImageInfo
        ''' <summary>
        ''' Path read by FileRead, fixed at construction; the ImageInfo entries are built from
        ''' ContainerDim in the same order, so Images(i) matches ContainerBmp(i).
        ''' </summary>
        Private FilePath As String
        Public ViewStyle As String
        ''' <summary>
        ''' Target box for ResizeBmp; the caller sets these before FileLoad, and fileload compares
        ''' them with the panel size to decide whether a rescale is needed.
        ''' </summary>
        Public ImageWidth As Integer
        Public ImageHeight As Integer

        ''' <summary>
        ''' Set only at the end of a successful read, so False means either not yet read, being
        ''' read, or failed; callers tell these apart through State.
        ''' </summary>
        Public Load As Boolean = False

        Public SourceBmp As Image = Nothing
        Public ResizeBmp As Image
        ''' <summary>
        ''' Lets callers poll the reader: Unstarted before the first FileLoad, Stopped after a read
        ''' ends whether it succeeded or not.
        ''' </summary>
        Public ReadOnly Property State As Threading.ThreadState
            Get
                Return th.ThreadState
            End Get
        End Property
        ''' <summary>
        ''' Created but not started, so a fresh ImageInfo reports Unstarted until FileLoad runs.
        ''' </summary>
        Public WithEvents th As New System.Threading.Thread(AddressOf FileRead)
        Sub New(Path As String)
            FilePath = Path
        End Sub
        ''' <summary>
        ''' Starts a new read unless one is running; a request made while a read is in progress is
        ''' dropped, and the caller waits for the running read instead.
        ''' </summary>
        Public Sub FileLoad()
            If th.ThreadState <> Threading.ThreadState.Running Then
                Try
                    th.Abort()
                Catch ex As Exception
                End Try
                th = New System.Threading.Thread(AddressOf FileRead)
                th.Start()
            End If

        End Sub
        Private Sub FileRead()
            ' Cleared before the lock is taken, so a waiter sees False for the whole time the
            ' bitmaps are being replaced.
            Load = False
            ' fileload and ImageDisp dispose or clone these bitmaps only under the same lock, so no
            ' other thread touches a bitmap while this load replaces it.
            SyncLock Me
            Try
                Call ImageClose(SourceBmp)
                Call ImageClose(ResizeBmp)
                Using fs As New System.IO.FileStream(FilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    SourceBmp = LoadImageFromStream(fs, False, True)
                    fs.Close()
                End Using
                ' Fits the source inside ImageWidth x ImageHeight keeping its aspect ratio: first
                ' scale to the full width, then shrink if too tall. Example with box 800x600: a
                ' 2000x1000 source gives 800x400; a 1000x2000 source gives 800x1600, too tall, so
                ' 800*(600/1600)=300 wide by 600.
                Dim dispWidth As Integer = ImageWidth
                Dim dispHeight As Integer = ImageHeight
                Dim disp_Width As Integer = SourceBmp.Width
                Dim disp_Height As Integer = SourceBmp.Height
                disp_Width = dispWidth
                disp_Height = CInt(Fix(disp_Height * (dispWidth / SourceBmp.Width)))
                If disp_Height > dispHeight Then
                    disp_Width = CInt(Fix(disp_Width * (dispHeight / disp_Height)))
                    disp_Height = dispHeight
                End If

                ResizeBmp = New Bitmap(disp_Width, disp_Height)
                Dim g As Graphics = Graphics.FromImage(ResizeBmp)
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                g.DrawImage(SourceBmp, 0, 0, disp_Width, disp_Height)
                g.Dispose()

                Load = True
            Catch ex As Exception
                ' Leaves Load False; the thread then ends, and ImageDisp treats Stopped with Load
                ' False as an unreadable file. Leaving the Try inside SyncLock still releases the
                ' lock.
                Exit Sub
            End Try
            End SyncLock
        End Sub

    End Class

    ''' <summary>
    ''' One entry per path in ContainerDim, replaced whenever ContainerDim is set and erased by
    ''' ImageDispose; fileload and ImageDisp check for Nothing before indexing.
    ''' </summary>
    Private Images() As ImageInfo
    ''' <summary>現在ImageViewに表示しているコンテンツのインデックス</summary>
    Private c_Index As Integer

#End Region

#Region "ThumbnailView Variable"

    ''' <summary>
    ''' Hit rectangles from the last thumbnail paint, used by pnlTHUMBNAIL_MouseClick to map a click
    ''' to a ContainerBmp index.
    ''' </summary>
    Private hasBmpRect_Thumb As Hashtable

#End Region

#Region "ClsDispInfo_PublicVariable"

    Private c_IMVBackColorOption As String
    Private c_IMVBackColor As Color
    Private c_IMVBackColorOpacityOption As String
    Private c_IMVBackColorOpacityValue As Integer
    Private c_MultiThreadMode As Boolean
    Private c_ViewBoardPaintMode As String
    Private c_ViewMode As pvViewMode
    Private c_ViewStyle As pvViewStyle
    Private c_ViewCource As pvViewCource
    Private c_ViewScrollMode As String
    Private c_ViewPosition As pvViewPosition
    Private c_ThumbnailDisp As Boolean
    Private c_ThumbnailPosition As pvThumbnailPosition
    Private c_BookmarkDisp As Boolean
    Private c_ViewMargin As Integer
    Private c_ZoomRatio As Single
    Private c_ContainerBmp As List(Of csCore.BitmapInfo)
    Private c_OriginalBmp As List(Of csCore.BitmapInfo)
    Private c_hasBmpRect As Hashtable
    Private c_Processing As Boolean
    Private c_Suspend As Boolean
    Private c_LibraryPath As String
    Private c_OwnerForm As csCore.Forms.csXBForm

    'IMV用===========================================================

    ''' <summary>現在表示しているすべてのコンテンツの情報</summary>
    Public Property ContainerBmp As List(Of csCore.BitmapInfo)
        Get
            Return c_ContainerBmp
        End Get
        Set(value As List(Of csCore.BitmapInfo))
            c_ContainerBmp = value
        End Set
    End Property

    Private Sub LoadOriginalBmp()
    End Sub

    Public Property OriginalBmp As List(Of csCore.BitmapInfo)
        Get
            Return c_OriginalBmp
        End Get
        Set(value As List(Of csCore.BitmapInfo))
            c_OriginalBmp = value
        End Set
    End Property

    ''' <summary>
    ''' Setting a path array stops the prefetch thread before the old Images array is replaced,
    ''' because fileload indexes into it. Nothing leaves Images as it is; ImageDispose erases it
    ''' separately.
    ''' </summary>
    Public Property ContainerDim As String()
        Get
            Return c_ContainerDim
        End Get
        Set(value As String())
            c_ContainerDim = value
            If IsNothing(value) = False Then
                Try
                    th.Abort()
                Catch ex As Exception
                End Try


                Erase Images
                ' Sized to the same upper bound as the paths, so Images(i) belongs to value(i); an
                ' empty array gives an empty Images.
                ReDim Images(UBound(value))
                For i As Integer = 0 To UBound(Images)
                    Images(i) = New ImageInfo(value(i))
                Next
            End If
        End Set
    End Property
    Private c_ContainerDim() As String
    Public Property Index As Integer
        Get
            Return c_Index
        End Get
        Set(value As Integer)
            c_Index = value
        End Set
    End Property

    Public Property hasBmpRect As Hashtable
        Get
            Return c_hasBmpRect
        End Get
        Set(value As Hashtable)
            c_hasBmpRect = value
        End Set
    End Property

    Public Property Processing As Boolean
        Get
            Return c_Processing
        End Get
        Set(value As Boolean)
            c_Processing = value
        End Set
    End Property

    Public Property Suspend As Boolean
        Get
            Return c_Suspend
        End Get
        Set(value As Boolean)
            c_Suspend = value
        End Set
    End Property


#End Region

#Region "ClsDispInfo_Setting"


    ''' <summary>メイン画面に表示する画像ファイルのフルパス(Nothing指定時は画像なし)</summary>
    Public WriteOnly Property Image1() As String
        Set(ByVal Value As String)

            Call ImageClose(CurrentBm1)
            Call ImageClose(CurrentCi1)

            ' Len of Nothing is 0, so both Nothing and an empty path leave the view with no image
            ' after the old ones are closed.
            If Len(Value) = 0 Then
                Return
            End If

            Using fs As New System.IO.FileStream(Value, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                CurrentBm1 = LoadImageFromStream(fs, False, True)
                fs.Close()
            End Using

        End Set

    End Property

    ''' <summary>メインの後画面に表示する画像ファイルのフルパス(Nothing指定時は画像なし)</summary>
    Public WriteOnly Property Image2() As String
        Set(ByVal Value As String)

            Call ImageClose(CurrentBm2)
            Call ImageClose(CurrentCi2)

            If Len(Value) = 0 Then
                Return
            End If

            Using fs As New System.IO.FileStream(Value, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                CurrentBm2 = LoadImageFromStream(fs, False, True)
                fs.Close()
            End Using

        End Set

    End Property
    ''' <summary>
    ''' Resizing through this property lays out pnlVIEW again and drops the scaled copies, so the
    ''' next paint scales CurrentBm1 and CurrentBm2 to the new panel.
    ''' </summary>
    Public Property FormSize As Size
        Get
            Return Me.Size
        End Get
        Set(Value As Size)
            Me.Size = Value
            Call PanelReSize()
            If Not IsNothing(CurrentCi1) Then CurrentCi1.Dispose()
            CurrentCi1 = Nothing
            If Not IsNothing(CurrentCi2) Then CurrentCi2.Dispose()
            CurrentCi2 = Nothing
        End Set
    End Property
    Private Sub PanelReSize()

        '-----表示エリアの調整
        pnlVIEW.Location = New Point(0, 0)

        ' The view panel takes its size from column 2 and row 1 of the layout table, the cell it
        ' sits in.
        pnlVIEW.Size = New Size(CInt(CsTableLayoutPanel1.ColumnStyles(2).Width), CInt(CsTableLayoutPanel1.RowStyles(1).Height))


    End Sub

#End Region

#Region "ClsDispInfo_Methods"

    ''' <summary>
    ''' Releases everything the view holds, in an order that keeps the worker threads off the arrays
    ''' being cleared: displayed bitmaps, then the prefetch thread, then paths, original bitmaps
    ''' with their streams, and the per-file entries.
    ''' </summary>
    Public Sub ImageDispose()
        Call ImageClose(CurrentBm1)
        Call ImageClose(CurrentCi1)
        Call ImageClose(CurrentBm2)
        Call ImageClose(CurrentCi2)
        ' The prefetch thread indexes into Images, so it is stopped before the array is erased.
        Try
            th.Abort()
        Catch ex As Exception
        End Try
        ' With Nothing, the ContainerDim setter only clears the paths; Images is erased further
        ' down.
        ContainerDim = Nothing

        If IsNothing(c_OriginalBmp) = False Then
            For i As Integer = 0 To c_OriginalBmp.Count - 1

                Call ImageClose(c_OriginalBmp.Item(i).SourceBmp)
                Call ImageClose(c_OriginalBmp.Item(i).ThumbBmp)
                c_OriginalBmp(i).FStream.Close()
                c_OriginalBmp(i).FStream.Dispose()
            Next
            c_OriginalBmp.Clear()
        End If
        Erase Images
        System.GC.Collect()
    End Sub

#End Region

#Region "ViewBoard(IndexChange/ThumbnailView) Methods"
    ''' <summary>
    ''' Precondition: value must be a valid index into Images. The target size is set to the panel
    ''' before any load, so a read started here scales to the current view.
    ''' </summary>
    Public Sub SetIndex(value As Integer, Optional ResetImage As Boolean = False)
        Dim PreIndex As Integer = Index
        Index = value
        If IsNothing(Images) = True Then Exit Sub

        Images(Index).ImageWidth = pnlVIEW.Width
        Images(Index).ImageHeight = pnlVIEW.Height
        ' Stops the prefetch walk, which started from the old index; it is restarted only when
        ' ResetImage calls Init.
        If IsNothing(th) = False Then
            Try
                th.Abort()
            Catch ex As Exception
            End Try
            th = Nothing
        End If
        ' An entry already loaded is reused unless ResetImage asks for a reread, for example after
        ' a resize when the old scaled copy no longer fits.
        If Images(Index).Load = False OrElse ResetImage = True Then Images(Index).FileLoad()

        If ResetImage = True Then
            Init()
        End If

    End Sub
#End Region

    Public Sub New()
        ' Held True during construction so Form_Resize returns early while the designer code sizes
        ' the control.
        Suspend = True
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()
        SetStyle(System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw, True)
        SetStyle(System.Windows.Forms.ControlStyles.Selectable, True)
        ' With Opaque the control skips painting its own background; pnlVIEW_Paint fills its area
        ' itself.
        SetStyle(System.Windows.Forms.ControlStyles.Opaque, True)

        'ThumbnailDisp
        c_ThumbnailDisp = False
        c_ThumbnailPosition = pvThumbnailPosition.Left
        Suspend = False
    End Sub

    Public Sub InitForm()

        imlEXPLORER.Images.Clear()
        ' Requires the system drive root (the root of the user's documents folder, C:\ on
        ' Windows, / elsewhere) to contain at least one subdirectory, because the (0) index
        ' throws otherwise.
        imlEXPLORER.Images.Add(GetFolderIcon(System.IO.Directory.GetDirectories(System.IO.Path.GetPathRoot(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)))(0)))

        ' CreateExplorerTree assigns its own image list to the tree afterwards.
        trvEXPLORER.ImageList = imlEXPLORER

        CreateExplorerTree()

    End Sub


    ''' <summary>
    ''' Builds two roots: the user's Documents, Pictures and Music folders, and one node per logical
    ''' drive. Only the first level under each drive is listed here; deeper levels are filled when a
    ''' node is selected.
    ''' </summary>
    Private Sub CreateExplorerTree()
        Dim imagelist1 As New ImageList
        imagelist1.ColorDepth = ColorDepth.Depth24Bit
        ' Square icons sized to the tree's row height so icons match the rows.
        imagelist1.ImageSize = New Size(trvEXPLORER.ItemHeight, trvEXPLORER.ItemHeight)
        trvEXPLORER.ImageList = imagelist1

        trvEXPLORER.Nodes.Clear()

        Dim ParentNode As csTreeNode
        Dim tchildnode As csTreeNode
        Dim childnode As csTreeNode

        ParentNode = New csTreeNode
        ParentNode.Text = "Windowsライブラリ"
        ParentNode.Type = "win_library"
        trvEXPLORER.Nodes.Add(ParentNode)

        tchildnode = New csTreeNode
        tchildnode.Text = "ドキュメント"
        tchildnode.Tag = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        tchildnode.Type = "win_documents"
        ' Icons are keyed by the node Type or drive name, and each node refers to its icon by that
        ' key.
        imagelist1.Images.Add(tchildnode.Type, GetFolderIcon(tchildnode.Tag))
        tchildnode.ImageKey = tchildnode.Type
        tchildnode.SelectedImageKey = tchildnode.Type
        ParentNode.Nodes.Add(tchildnode)

        tchildnode = New csTreeNode
        tchildnode.Text = "ピクチャ"
        tchildnode.Tag = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)
        tchildnode.Type = "win_picture"
        imagelist1.Images.Add(tchildnode.Type, GetFolderIcon(tchildnode.Tag))
        tchildnode.ImageKey = tchildnode.Type
        tchildnode.SelectedImageKey = tchildnode.Type
        ParentNode.Nodes.Add(tchildnode)

        tchildnode = New csTreeNode
        tchildnode.Text = "ミュージック"
        tchildnode.Tag = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyMusic)
        tchildnode.Type = "win_music"
        imagelist1.Images.Add(tchildnode.Type, GetFolderIcon(tchildnode.Tag))
        tchildnode.ImageKey = tchildnode.Type
        tchildnode.SelectedImageKey = tchildnode.Type
        ParentNode.Nodes.Add(tchildnode)

        ParentNode = New csTreeNode
        ParentNode.Text = "コンピューター"
        ParentNode.Type = "win_mycomputer"
        trvEXPLORER.Nodes.Add(ParentNode)


        For Each Drive As String In System.IO.Directory.GetLogicalDrives
            Dim DriveInfo As System.IO.DriveInfo = New System.IO.DriveInfo(Drive)
            imagelist1.Images.Add(DriveInfo.Name, GetFolderIcon(DriveInfo.Name))
            childnode = New csTreeNode
            ' A drive that is not ready, such as an empty removable drive, has no readable volume
            ' label, so its root name is shown instead. Example for "C:\": Mid drops the trailing
            ' backslash, giving "Label(C:)".
            If DriveInfo.IsReady = True Then
                childnode.Text = DriveInfo.VolumeLabel & "(" & Mid(DriveInfo.Name, 1, Len(DriveInfo.Name) - 1) & ")"
            Else
                childnode.Text = DriveInfo.Name & "(" & Mid(DriveInfo.Name, 1, Len(DriveInfo.Name) - 1) & ")"
            End If
            childnode.Tag = DriveInfo.Name
            childnode.Type = "win_drive"
            childnode.ImageKey = DriveInfo.Name
            childnode.SelectedImageKey = DriveInfo.Name
            ParentNode.Nodes.Add(childnode)

            ' Lists each drive's top-level folders right away, so drives show an expand marker
            ' before being selected.
            CrtExp(childnode, Drive)
        Next

    End Sub

    ''' <summary>
    ''' Adds one child node per subfolder of dir, sorted by path. An IOException, such as an unready
    ''' drive, leaves the node empty with no message; any other failure, such as denied access, is
    ''' shown and also leaves it empty.
    ''' </summary>
    Private Sub CrtExp(ByVal parent As csTreeNode, ByVal dir As String)

        Dim k() As String

        Try
            k = System.IO.Directory.GetDirectories(dir)
        Catch exio As System.IO.IOException
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        Array.Sort(k)
        Dim imglst1 As ImageList = trvEXPLORER.ImageList
        Dim NewTag As String = ""
        Dim dirinfo As System.IO.DirectoryInfo
        Dim childnode As csTreeNode
        For Each ss As String In k
            childnode = New csTreeNode
            dirinfo = New System.IO.DirectoryInfo(ss)
            ' Folders with none of these three attributes get no node.
            If (dirinfo.Attributes And (System.IO.FileAttributes.ReadOnly Or System.IO.FileAttributes.Directory Or System.IO.FileAttributes.Archive)) <> 0 Then

                ' One icon is cached per distinct attribute combination, so folders with equal
                ' attributes share the icon of the first one met.
                NewTag = "winfolder(" & dirinfo.Attributes & ")"
                If imglst1.Images.ContainsKey(NewTag) = False Then
                    imglst1.Images.Add(NewTag, GetFolderIcon(ss))
                End If
                childnode.Text = dirinfo.Name & "(取得中)"
                childnode.Tag = ss
                childnode.Type = "win_folder"
                childnode.ImageKey = NewTag
                childnode.SelectedImageKey = NewTag

                parent.Nodes.Add(childnode)

                ' The node text ends as the plain folder name once the node is in the tree.
                childnode.Text = dirinfo.Name
            End If
        Next
    End Sub


    ''' <summary>
    ''' Handles only drive and folder nodes; the special-folder and root nodes are just expanded.
    ''' Every selected node is expanded, whatever its Type.
    ''' </summary>
    Private Sub trvEXPLORER_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles trvEXPLORER.BeforeSelect
        If IsNothing(e.Node) = True Then Exit Sub
        If CType(e.Node, csTreeNode).Type = "win_drive" Or CType(e.Node, csTreeNode).Type = "win_folder" Then
            Me.Cursor = Cursors.WaitCursor

            ' Children are filled lazily on first selection. A folder with no subfolders stays at
            ' zero children, so it is scanned again each time it is selected.
            If e.Node.Nodes.Count = 0 Then
                CrtExp(CType(e.Node, csTreeNode), e.Node.Tag)
                ' Lets the tree draw the new children before the slower picture search runs.
                Windows.Forms.Application.DoEvents()
            End If
            Select Case DirectCast(e.Node, csTreeNode).Type
                Case "win_drive"
                    Call FindFileForExplorer(xbFindType.WinDrive, e.Node.Tag)
                Case "win_folder"
                    Call FindFileForExplorer(xbFindType.WinFolder, e.Node.Tag)
            End Select
            Me.Cursor = Cursors.Default
        End If
        e.Node.Expand()

    End Sub

    ''' <summary>
    ''' Shorthand that searches with no user options.
    ''' </summary>
    Private Function FindFileForExplorer(ByVal FindType As xbFindType, ByVal path As String) As Boolean
        Return FindFileForExplorer(FindType, path, Nothing)
    End Function
    Private Function FindFileForExplorer(ByVal FindType As xbFindType, ByVal path As String, UserOption As UserOptionInfo) As Boolean
        ' The folder's pictures are found as the main window's explorer finds them. Each becomes
        ' a thumbnail in ContainerBmp, and its path goes to ContainerDim for ImageDisp.
        Dim s As New clsSearch
        ' LibraryPath must be set before a folder is selected, because its parent folder is needed
        ' to build LinkPath.
        s.LibraryPath = LibraryPath
        ' The project's link folder (thumbnails and tags of outside files) sits beside its library
        ' folder, as XB lays a project out.
        s.LinkPath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(LibraryPath), "link")
        s.Dir = New String() {path}
        s.FindType = FindType
        ' A failed search returns False and leaves the current thumbnails and paths unchanged.
        If s.SearchExplorer(True, True) = False Then Return False
        Dim Bms As New List(Of BitmapInfo)
        Dim Paths As New List(Of String)
        For Each fi As csFileInfo In s.dsFileInfo
            Dim bi As New BitmapInfo
            bi.FileInfo = fi
            bi.Type = "file"
            bi.Text = fi.FileName
            bi.FolderPath = fi.FolderPath
            bi.FileName = fi.FileName
            ' Each thumbnail gets its position in the list and the thumbnail cell size; the same
            ' joined path is stored in Paths so both lists keep the same order.
            bi.LoadImage(fi.FolderPath & "/" & fi.FileName, Bms.Count, False, ThumbnailPCLSize)
            Bms.Add(bi)
            Paths.Add(fi.FolderPath & "/" & fi.FileName)
        Next
        ' ContainerBmp is set before ContainerDim so both describe the same folder when
        ' ContainerDim rebuilds Images; the main view is not changed until a thumbnail is clicked.
        ContainerBmp = Bms
        ContainerDim = Paths.ToArray
        Index = 0
        SetThumbnailScrollBar()
        pnlTHUMBNAIL.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' The prefetch thread running fileload; SetIndex and the ContainerDim setter abort it before
    ''' Images or Index change under it.
    ''' </summary>
    Private th As System.Threading.Thread

    Public Sub Init()
        pnlVIEW.Select()

        ' Starts a new prefetch walk from the current Index; callers stop any earlier one first.
        th = New System.Threading.Thread(AddressOf fileload)
        th.Start()
    End Sub
    ''' <summary>
    ''' Walks outward from the Index at the time it starts, one step per pass, handling the entry
    ''' before and after. Within FastReadCount steps, an entry is loaded at the panel size and
    ''' waited for; beyond that, entries are freed. Example with 100 images and Index 50: steps 1 to
    ''' 10 load 40 to 60, and step 11 onwards frees 39, 61 and so on outward.
    ''' </summary>
    Private Sub fileload()
        Dim hight As Integer
        Dim width As Integer

        Dim indx As Integer = Index
        Dim Stepcnt As Integer = 1
        Dim prev, Nxt As Integer
        For i As Integer = 0 To UBound(ContainerDim)
            If IsNothing(Images) = True Then Return
            prev = indx + Stepcnt * -1
            Nxt = indx + Stepcnt * 1
            ' Stops once both sides have passed the ends. Example with six images (upper bound 5)
            ' and Index 3: step 3 gives prev 0, Nxt 6 clamped to 5; step 4 gives prev -1 clamped
            ' to 0; step 5 gives -2 and 8 and leaves the loop.
            If prev < 0 And Nxt > UBound(Images) Then Exit For
            If prev < 0 Then prev = 0
            If Nxt > UBound(Images) Then Nxt = UBound(Images)

            ' Beyond FastReadCount steps from the current index, bitmaps are disposed and Load is
            ' cleared. This keeps memory bounded to the images near the current one. A side clamped
            ' to an end is left alone: that end is nearer than FastReadCount steps.
            If FastReadCount < Stepcnt Then
                ' Only a side that was not clamped is freed; a clamped side equals an end entry
                ' that is still within range.
                If prev = indx - Stepcnt Then
                    SyncLock Images(prev)
                    If IsNothing(Images(prev).SourceBmp) = False Then Images(prev).SourceBmp.Dispose()
                    If IsNothing(Images(prev).ResizeBmp) = False Then Images(prev).ResizeBmp.Dispose()
                    Images(prev).Load = False
                    End SyncLock
                End If

                If Nxt = indx + Stepcnt Then
                    SyncLock Images(Nxt)
                    If IsNothing(Images(Nxt).SourceBmp) = False Then Images(Nxt).SourceBmp.Dispose()
                    If IsNothing(Images(Nxt).ResizeBmp) = False Then Images(Nxt).ResizeBmp.Dispose()
                    Images(Nxt).Load = False
                    End SyncLock
                End If
            Else

                ' hight holds the panel width and width the panel height; they are compared with
                ' each entry's ImageWidth and ImageHeight in that order.
                hight = pnlVIEW.Width
                width = pnlVIEW.Height

                ' An entry scaled for a different panel size is marked unloaded and given the new
                ' size, so the FileLoad below rescales it, for example after a resize.
                If hight <> Images(prev).ImageWidth Then Images(prev).Load = False : Images(prev).ImageWidth = hight
                If width <> Images(prev).ImageHeight Then Images(prev).Load = False : Images(prev).ImageHeight = width

                If hight <> Images(Nxt).ImageWidth Then Images(Nxt).Load = False : Images(Nxt).ImageWidth = hight
                If width <> Images(Nxt).ImageHeight Then Images(Nxt).Load = False : Images(Nxt).ImageHeight = width

                Try
                    ' Both sides are started before either is waited for, so two reads run at
                    ' once; FileLoad on an entry already reading is a no-op and the wait covers
                    ' it.
                    If Images(prev).Load = False Then Images(prev).FileLoad()
                    If Images(Nxt).Load = False Then Images(Nxt).FileLoad()
                    Try
                        Do While Images(prev).Load = False AndAlso Images(prev).State <> Threading.ThreadState.Stopped
                            ' Spins until the reader thread sets Load or ends without it (a file it
                            ' cannot read). The wait also leaves when this prefetch thread has been
                            ' asked to abort.
                            If th.ThreadState = Threading.ThreadState.Aborted OrElse th.ThreadState = Threading.ThreadState.AbortRequested Then Return
                        Loop
                    Catch ex As Exception

                    End Try
                    Try
                        ' Same wait for the entry after the current one, so the next step starts
                        ' only after both sides of this step are done.
                        Do While Images(Nxt).Load = False AndAlso Images(Nxt).State <> Threading.ThreadState.Stopped
                            If th.ThreadState = Threading.ThreadState.Aborted OrElse th.ThreadState = Threading.ThreadState.AbortRequested Then Return

                        Loop
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try
            End If
            ' Widens the walk by one on each side; an entry loaded on an earlier pass keeps Load
            ' True and is not read again when a side stays clamped at an end.
            Stepcnt += 1
        Next
    End Sub
    ''' <summary>
    ''' Fills the whole clip area with IMVBackColor, then draws CurrentCi1 centred in the panel. If
    ''' CurrentCi1 is Nothing it is first rebuilt from CurrentBm1 with the same fit-to-box scaling
    ''' as FileRead; here hight holds the scaled width and pagenum the scaled height.
    ''' </summary>
    Private Sub pnlVIEW_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlVIEW.Paint
        '-----Background------------------------------------------------------------------------------------------
        Dim brush As SolidBrush = New System.Drawing.SolidBrush(IMVBackColor)
        e.Graphics.FillRectangle(brush, e.ClipRectangle)

        Dim width As Integer = pnlVIEW.Width
        Dim top As Integer = 0
        Dim height As Integer = pnlVIEW.Height - top
        Dim hight As Integer
        Dim pagenum As Integer
        ' With no picture only the background is painted.
        If IsNothing(CurrentBm1) = True Then Return
        If IsNothing(CurrentCi1) = True Then
            hight = CurrentBm1.Width
            pagenum = CurrentBm1.Height
            hight = width
            pagenum = CInt(Fix(pagenum * (width / CurrentBm1.Width)))
            If pagenum > height Then
                hight = CInt(Fix(hight * (height / pagenum)))
                pagenum = height
            End If
            CurrentCi1 = New Bitmap(hight, pagenum)
            Dim g2 As Graphics = Graphics.FromImage(CurrentCi1)
            g2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g2.DrawImage(CurrentBm1, 0, 0, hight, pagenum)
            g2.Dispose()
        End If

        hight = CurrentCi1.Width
        pagenum = CurrentCi1.Height

        ' Centres the image. Example: an 800x600 panel and a 300x600 image give left (800-300)/2 =
        ' 250 and top 0.
        e.Graphics.DrawImage(CurrentCi1, CInt((width - hight) / 2), top + CInt((height - pagenum) / 2), hight, pagenum)

    End Sub
    ''' <summary>
    ''' Shows the picture at Index: frees the displayed bitmaps, makes sure the entry is loaded
    ''' (rereading and restarting prefetch when ResetImage is True), then copies its bitmaps. Index
    ''' must be valid for Images when ContainerDim is set.
    ''' </summary>
    Public Sub ImageDisp(Optional ResetImage As Boolean = False)
        If IsNothing(ContainerDim) = True Then Exit Sub

        '前回のCTとIMAGEを解放する
        Call ImageClose(CurrentBm1)
        Call ImageClose(CurrentCi1)
        Call ImageClose(CurrentBm2)
        Call ImageClose(CurrentCi2)

        SetIndex(Index, ResetImage)

        Dim Complete As Boolean = False
        Do Until Complete = True
            ' Blocks the UI thread until the current image is read and scaled. SetIndex has started
            ' the reader, so one that has finished without setting Load could not read the file: the
            ' view is left empty. A reader that never started is started here.
            Do While Images(Index).Load = False OrElse IsNothing(Images(Index).SourceBmp) = True
                ' A reader that stopped with Load False failed to read the file; the panel is
                ' repainted with its background only and the method returns.
                If Images(Index).th.ThreadState = Threading.ThreadState.Stopped AndAlso Images(Index).Load = False Then pnlVIEW.Refresh() : Exit Sub
                If Images(Index).th.ThreadState = Threading.ThreadState.Stopped OrElse Images(Index).th.ThreadState = Threading.ThreadState.Unstarted Then Images(Index).FileLoad()
            Loop
            Try
                SyncLock Images(Index)
                ' The view takes copies, so fileload may free the entry's own bitmaps later
                ' without affecting what is on screen.
                CurrentBm1 = Images(Index).SourceBmp.Clone
                CurrentCi1 = Images(Index).ResizeBmp.Clone
                End SyncLock
                Complete = True
            Catch ex As Exception
                ' If a copy fails, for example because the entry was freed or is being replaced,
                ' the outer loop waits for a fresh load and tries again.
                Complete = False
            End Try
        Loop

        pnlVIEW.Refresh()

        ' Moves focus to the layout table so mouse wheel events reach
        ' CsTableLayoutPanel1_MouseWheel.
        CsTableLayoutPanel1.Select()

    End Sub

    Private Sub Form_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Mono fires Enter again while ActiveControl is being set; setting it only when it
        ' differs ends that loop (setting the same control does nothing on .NET).
        If Me.ActiveControl IsNot CsTableLayoutPanel1 Then Me.ActiveControl = CsTableLayoutPanel1
    End Sub


    ''' <summary>
    ''' Skipped while hidden or during construction. Otherwise the panel is laid out again and the
    ''' current picture is reread at the new size, which also restarts prefetch so neighbours are
    ''' rescaled.
    ''' </summary>
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.Visible = False Then Exit Sub
        If Suspend = True Then Exit Sub

        Call PanelReSize()
        Call ImageDisp(True)

    End Sub

    ''' <summary>
    ''' Sizes vsbFLP for the original bitmaps laid out top to bottom in square cells as wide as
    ''' pnlVIEW. NewValue, when given, restores a scroll position clamped to the new Maximum.
    ''' </summary>
    Private Sub SetMainScrollBar(Optional ByVal NewValue As Integer = -1)

        Dim clsVBControl As New clsViewBoardControl

        With clsVBControl
            .CurrentBmp = OriginalBmp
            .pnlViewBoard = pnlVIEW
            .vsbFLP = vsbFLP
            .ViewScrollDirection = pvViewScrollDirection.Vertical
            .ViewBoardPaintCourseOption = pvViewCource.TopToBottom
            .ViewBoardPaddingLeft = 20
            .ViewBoardPaddingTop = 5
            .ViewBoardPaddingRight = 20
            .ViewBoardPaddingBottom = 5
            .PCLSize = pnlVIEW.Width
            .PCLSizeWidth = pnlVIEW.Width
            .PCLSizeHeight = pnlVIEW.Width
            .PCLPadding = 5
            .PCLMargin = 0
        End With
        ' The layout object only measures here; its FullArea height decides whether a scrollbar is
        ' needed.
        Dim alamsValue As PaintInfo = clsVBControl.GetPaintFullArea(OriginalBmp.Count, 0)

        vsbFLP.Value = 0

        If alamsValue.FullArea.Height > vsbFLP.Height Then
            Dim MaxValue As Integer = 0
            MaxValue += alamsValue.FullArea.Height - vsbFLP.Height
            vsbFLP.Maximum = MaxValue
            If alamsValue.FullRowCount - alamsValue.PageRowCount <> 0 Then
                ' Tag stores pixels per row for page scrolling. Example: Maximum 1200, 10 rows in
                ' all and 4 per page give a Tag of 200.
                vsbFLP.Tag = Fix(vsbFLP.Maximum / (alamsValue.FullRowCount - alamsValue.PageRowCount))
            Else
                vsbFLP.Tag = Fix(vsbFLP.Maximum)
            End If

            ' With LargeChange 1 the bar can reach Maximum itself; page steps come from Tag in
            ' vsbFLP_Scroll instead.
            vsbFLP.LargeChange = 1
            vsbFLP.SmallChange = 1

            vsbFLP.Enabled = True
            vsbFLP.Visible = True
            vsbFLP.Location = New Point(pnlVIEW.Width - vsbFLP.Width, vsbFLP.Location.Y)
            vsbFLP.Size = New Size(vsbFLP.Width, pnlVIEW.Height)
            If NewValue <> -1 Then
                If vsbFLP.Maximum < NewValue Then
                    vsbFLP.Value = vsbFLP.Maximum
                Else
                    vsbFLP.Value = NewValue
                End If
            End If
        Else
            vsbFLP.Maximum = 0
            vsbFLP.Enabled = False
            vsbFLP.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Replaces page steps with a jump of Tag pixels, clamped to 0 and Maximum. Example: Tag 200
    ''' and NewValue 150 on a LargeDecrement give 0.
    ''' </summary>
    Private Sub vsbFLP_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP.Scroll

        If e.Type = ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(vsbFLP.Tag) >= 0 Then
                e.NewValue = e.NewValue - vsbFLP.Tag
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(vsbFLP.Tag) <= vsbFLP.Maximum Then
                e.NewValue = e.NewValue + vsbFLP.Tag
            Else
                e.NewValue = vsbFLP.Maximum
            End If
        End If
        pnlVIEW.Refresh()

    End Sub
    ''' <summary>
    ''' Same range setup as SetMainScrollBar for the thumbnail panel. A non-zero count measures that
    ''' many items instead of ContainerBmp.Count, and the range is measured against the panel
    ''' height. Example: a full height of 1500 on a 500-pixel panel gives Maximum 1000.
    ''' </summary>
    Private Sub SetThumbnailScrollBar(Optional count As Integer = 0)
        Dim alamsValue As PaintInfo
        Dim clsVBControl As New clsViewBoardControl
        With clsVBControl
            .CurrentBmp = ContainerBmp
            .pnlViewBoard = pnlTHUMBNAIL
            .vsbFLP = vsbFLP_THUMBNAIL
            .ViewBoardPaintCourseOption = pvViewCource.LeftToRight
            .ViewScrollDirection = pvViewScrollDirection.Vertical
            .ViewBoardPaddingLeft = 0
            .ViewBoardPaddingTop = 5
            .ViewBoardPaddingRight = 0
            .ViewBoardPaddingBottom = 5
            .PCLSize = ThumbnailPCLSize
            .PCLPadding = 5
            .PCLMargin = 0
            .PCLBackColor = GetColor("FFFFFF")
            .PCLBackColorOpacityOption = "0"
            .PCLBackColorOpacityValue = 100
            .PCLBorderColor = GetColor("000000")
            .PCLBorderColorOption = "2"
            .PCLSelectBackColor = GetColor("FFC0CB")
        End With

        ' ContainerBmp must be set when count is 0, as its Count is read.
        If count <> 0 Then
            alamsValue = clsVBControl.GetPaintFullArea(count, 0)
        Else
            alamsValue = clsVBControl.GetPaintFullArea(ContainerBmp.Count, 0)
        End If
        vsbFLP_THUMBNAIL.Value = 0

        ' When everything fits, the bar is hidden and Maximum 0 tells the wheel handler not to
        ' scroll.
        If alamsValue.FullArea.Height > pnlTHUMBNAIL.Height Then
            Dim MaxValue As Integer = 0
            MaxValue += alamsValue.FullArea.Height - pnlTHUMBNAIL.Height
            vsbFLP_THUMBNAIL.Maximum = MaxValue
            If alamsValue.FullRowCount - alamsValue.PageRowCount <> 0 Then
                vsbFLP_THUMBNAIL.Tag = Fix(vsbFLP_THUMBNAIL.Maximum / (alamsValue.FullRowCount - alamsValue.PageRowCount))
            Else
                vsbFLP_THUMBNAIL.Tag = Fix(vsbFLP_THUMBNAIL.Maximum)
            End If

            vsbFLP_THUMBNAIL.LargeChange = 1
            vsbFLP_THUMBNAIL.SmallChange = 1

            vsbFLP_THUMBNAIL.Enabled = True
            vsbFLP_THUMBNAIL.Visible = True

        Else
            vsbFLP_THUMBNAIL.Maximum = 0
            vsbFLP_THUMBNAIL.Enabled = False
            vsbFLP_THUMBNAIL.Visible = False

        End If
    End Sub


    ''' <summary>
    ''' Hit-tests against the rectangles saved by the last paint; -1 means the click fell between
    ''' thumbnails. The clicked thumbnail becomes the only checked one and is shown without
    ''' restarting prefetch.
    ''' </summary>
    Private Sub pnlTHUMBNAIL_MouseClick(sender As Object, e As MouseEventArgs) Handles pnlTHUMBNAIL.MouseClick
        Dim i As Integer = GetClickablePictureIndex(hasBmpRect_Thumb, e)
        If i = -1 Then Exit Sub
        For j As Integer = 0 To ContainerBmp.Count - 1
            ContainerBmp(j).Checked = False
        Next
        ContainerBmp(i).Checked = True
        pnlTHUMBNAIL.Refresh()

        Index = i
        ImageDisp()
    End Sub
    ''' <summary>
    ''' Uses the same layout values as SetThumbnailScrollBar so what is painted matches the scroll
    ''' range. The rectangle table goes in and comes back updated for click hit-testing.
    ''' </summary>
    Private Sub pnlTHUMBNAIL_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlTHUMBNAIL.Paint
        Dim clsVBC As New clsViewBoardControl

        With clsVBC
            .CurrentBmp = ContainerBmp
            .pnlViewBoard = pnlTHUMBNAIL
            .vsbFLP = vsbFLP_THUMBNAIL
            .ViewBoardPaintCourseOption = pvViewCource.LeftToRight
            .ViewScrollDirection = pvViewScrollDirection.Vertical
            .ViewBoardPaddingLeft = 0
            .ViewBoardPaddingTop = 5
            .ViewBoardPaddingRight = 0
            .ViewBoardPaddingBottom = 5
            .PCLSize = ThumbnailPCLSize
            .PCLPadding = 5
            .PCLMargin = 0
            .PCLBackColor = Color.Transparent
            .PCLBackColorOpacityOption = False
            .PCLBackColorOpacityValue = 100
            .PCLBorderColor = GetColor("000000")
            .PCLBorderColorOption = "2"
            .PCLSelectBackColor = GetColor("FFC0CB")

            .hasBmpRect = hasBmpRect_Thumb
            .e = e
            .Paint(-1)
            hasBmpRect_Thumb = .hasBmpRect
        End With


    End Sub

    ''' <summary>
    ''' Same Tag-based page stepping as vsbFLP_Scroll, applied to the thumbnail scrollbar.
    ''' </summary>
    Private Sub vsbFLP_THUMBNAIL_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbFLP_THUMBNAIL.Scroll

        If e.Type = ScrollEventType.LargeDecrement Then
            If e.NewValue - Val(vsbFLP_THUMBNAIL.Tag) >= 0 Then
                e.NewValue = e.NewValue - vsbFLP_THUMBNAIL.Tag
            Else
                e.NewValue = 0
            End If
        End If
        If e.Type = ScrollEventType.LargeIncrement Then
            If e.NewValue + Val(vsbFLP_THUMBNAIL.Tag) <= vsbFLP_THUMBNAIL.Maximum Then
                e.NewValue = e.NewValue + vsbFLP_THUMBNAIL.Tag
            Else
                e.NewValue = vsbFLP_THUMBNAIL.Maximum
            End If
        End If
        pnlTHUMBNAIL.Refresh()

    End Sub

    ''' <summary>
    ''' Finds the child control under the cursor. Only the thumbnail panel scrolls, by 70 pixels per
    ''' wheel event, up for a positive Delta. Example: Value 40 scrolling up goes to 0, not -30.
    ''' </summary>
    Private Sub CsTableLayoutPanel1_MouseWheel(sender As Object, e As MouseEventArgs) Handles CsTableLayoutPanel1.MouseWheel
        Dim pnl As Control = CsTableLayoutPanel1.GetChildAtPoint(CsTableLayoutPanel1.PointToClient(Cursor.Position))

        If IsNothing(pnl) = True Then Exit Sub

        Dim stepValue As Integer

        Select Case pnl.Name
            ' The wheel does nothing over the main view.
            Case pnlVIEW.Name

            Case pnlTHUMBNAIL.Name
                If vsbFLP_THUMBNAIL.Maximum = 0 Then
                    Exit Sub
                Else
                    stepValue = 70
                    Select Case Math.Sign(e.Delta)
                        Case Is = 1
                            If vsbFLP_THUMBNAIL.Value >= stepValue Then
                                vsbFLP_THUMBNAIL.Value -= stepValue
                            Else
                                vsbFLP_THUMBNAIL.Value -= vsbFLP_THUMBNAIL.Value
                            End If

                        Case Is = -1
                            If vsbFLP_THUMBNAIL.Value + stepValue <= vsbFLP_THUMBNAIL.Maximum Then
                                vsbFLP_THUMBNAIL.Value += stepValue
                            Else
                                vsbFLP_THUMBNAIL.Value = vsbFLP_THUMBNAIL.Maximum
                            End If

                    End Select
                End If

                pnlTHUMBNAIL.Refresh()
        End Select

    End Sub


End Class
