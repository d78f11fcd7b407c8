' Loads one image file into a Bitmap, on the calling thread or on a background thread, and can
' shrink it to a thumbnail on the way. The constructor picks a loader from the extension once.
' Each LoadImage overload then sets the per-load fields and runs ImageLoadMethod, which reads the
' file with GDI+ or a Susie plug-in, optionally scales it, and stores the result in Image. Errors
' are caught inside the load and kept privately, so LoadImage returns True in every case.
' Asynchronous loads report through LoadComplete, raised with the index passed in.
Option Compare Text

Imports System.Threading

Public Class ImageLoader
    Private LoadType As ManagedImageLoadTypeInfo
    Private _path As String

    Private th As Thread
    Public Delegate Sub LoadCompleteEventHandler(ByVal e As Integer)
    Public Event LoadComplete As LoadCompleteEventHandler

    <System.Runtime.InteropServices.UnmanagedFunctionPointer(System.Runtime.InteropServices.CallingConvention.Winapi, CharSet:=System.Runtime.InteropServices.CharSet.Ansi)> _
    Private Delegate Function ExecuteDelegate(ByVal _hwnd As IntPtr, _
<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal _szCmdLine As String, _
<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal _szOutput As System.Text.StringBuilder, _
    ByVal _dwSize As UInt32) As Integer

    Private Declare Auto Function LoadLibrary Lib "kernel32" Alias "LoadLibrary" (ByVal lpFileName As String) As IntPtr
    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hModule As IntPtr) As Boolean
    Private Declare Function GetProcAddress Lib "kernel32" (ByVal hModule As IntPtr, _
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpProcName As String) As IntPtr

    Private c_Image As System.Drawing.Image

    Private c_Resize As Boolean
    Private c_ThumbSize As Integer
    Private _Async As Boolean
    Private _index As Integer
    Private _Validate As Boolean
    Private _ex As Exception
    Public Property Image() As Bitmap
        Get
            ' DirectCast throws InvalidCastException when the stored image is not a Bitmap, such
            ' as a Metafile.
            Return DirectCast(c_Image, Bitmap)
        End Get
        Set(ByVal Value As Bitmap)
            c_Image = Value
        End Set
    End Property
    Public Property Resize() As Boolean
        Get
            Return c_Resize
        End Get
        Set(ByVal Value As Boolean)
            c_Resize = Value
        End Set
    End Property
    Public Property ThumbSize() As Integer
        Get
            Return c_ThumbSize
        End Get
        Set(ByVal Value As Integer)
            c_ThumbSize = Value
        End Set
    End Property


    Public Sub New(ByVal path As String)
        _path = path
        Dim PathExtension As String
        ' Under Option Compare Text this InStr ignores case. The first entry whose ";" list holds
        ' the extension wins. With no match, loading goes through GDI+ (System).
        PathExtension = Mid(_path, InStrRev(_path, ".") + 1)
        LoadType = ManagedImageLoadTypeInfo.System
        For Each imageinfo As ManagedImageTypeInfo In GlobalResource.ManagedImageTypeList
            If Len(PathExtension) <> 0 AndAlso InStr(";" & imageinfo.Extension & ";", ";" & PathExtension & ";") > 0 Then
                LoadType = imageinfo.LoadType
                Return
            End If
        Next

    End Sub
    Public Function LoadImage(ByVal Async As Boolean) As Boolean
        _Async = Async
        ' The value -1 marks a load with no index, and LoadComplete passes it back for this
        ' overload.
        _index = -1
        _Validate = False
        Me.Resize = False
        Me.ThumbSize = 0
        _ex = Nothing
        If Async = True Then
            ' Each call makes a new thread and overwrites th, so Abort reaches only the latest
            ' one. A load still running shares these fields with the new one.
            th = New Thread(AddressOf ImageLoadMethod)
            th.IsBackground = True
            ' Full-size loads run at Highest priority and thumbnail loads at Lowest, so the
            ' scheduler favors full-size loads when both compete.
            th.Priority = ThreadPriority.Highest
            th.Start()
        Else
            ImageLoadMethod()
        End If
        Return True
    End Function
    Public Function LoadImage(ByVal index As Integer, ByVal Async As Boolean) As Boolean
        _Async = Async
        _index = index
        _Validate = False
        Me.Resize = False
        Me.ThumbSize = 0
        _ex = Nothing
        If Async = True Then
            th = New Thread(AddressOf ImageLoadMethod)
            th.IsBackground = True
            th.Priority = ThreadPriority.Highest
            th.Start()
        Else
            ImageLoadMethod()
        End If
        Return True
    End Function

    Public Function LoadImage(ByVal index As Integer, ByVal Async As Boolean, ByVal newsize As Integer) As Boolean
        _index = index
        _Async = Async
        Me.Resize = True
        Me.ThumbSize = newsize
        _ex = Nothing
        If Async = True Then
            th = New Thread(AddressOf ImageLoadMethod)
            th.IsBackground = True
            th.Priority = ThreadPriority.Lowest
            th.Start()
        Else
            ImageLoadMethod()
        End If
        Return True
    End Function

    Public Sub Abort()
        Try
            ' Errors are swallowed, including th being Nothing when no asynchronous load ran. An
            ' abort lands inside ImageLoadMethod, whose Catch records it and whose Finally still
            ' raises LoadComplete.
            th.Abort()
        Catch ex As Exception

        End Try
    End Sub


    Private Function ImageLoadMethod()
        Dim img As System.Drawing.Image = Nothing
        Try
            Select Case LoadType
                Case ManagedImageLoadTypeInfo.System
                    Using fs As New System.IO.FileStream( _
                        _path, _
                        System.IO.FileMode.Open, _
                        System.IO.FileAccess.Read)
                        ' The file is copied into memory, since GDI+ needs its stream for the
                        ' life of the image. Image.FromStream(s) is FromStream(s, False, True).
                        img = ImageModules.LoadImageFromStream(fs, _Validate, True)
                    End Using
                Case ManagedImageLoadTypeInfo.SusieDLL
                    Dim SpiLoader As New csCore.SpiLoader("system/library")
                    ' On failure img is disposed and set to Nothing. The plain branch then stores
                    ' Nothing in Image, and the resize branch throws on img.Size, so the error
                    ' ends up in _ex.
                    If SpiLoader.GetImage(_path, img) = False Then
                        ImageModules.ImageClose(img)
                    End If
            End Select

            If Me.Resize Then
                Try
                    ' This fits the image inside a ThumbSize square without enlarging it, so
                    ' 800x600 with ThumbSize 150 becomes 150x112.
                    Dim size As Size = ImageModules.GetResize(Me.ThumbSize, img.Size, False)
                    Dim _width = size.Width
                    Dim _height = size.Height
                    Dim thumb As New Bitmap(_width, _height)
                    Using g As Graphics = Graphics.FromImage(thumb)
                        g.InterpolationMode = Drawing2D.InterpolationMode.Low
                        g.DrawImage(img, 0, 0, _width, _height)
                    End Using
                    ImageModules.ImageClose(img)
                    Image = thumb
                Catch ex As Exception
                    If img IsNot Nothing Then
                        ImageModules.ImageClose(img)
                    End If
                    Throw
                End Try
            Else
                Image = img
            End If
        Catch ex As Exception
            ' The failure stays here instead of reaching the caller, and Image keeps whatever an
            ' earlier load stored.
            _ex = ex
        Finally
            ' This is raised even when the load failed, and only for asynchronous loads. Handlers
            ' run on the worker thread, so UI code must marshal back itself.
            If _Async Then
                RaiseEvent LoadComplete(_index)
            End If
        End Try
        Return True
    End Function

    Private Function dummy() As Boolean
        Return False
    End Function

End Class
