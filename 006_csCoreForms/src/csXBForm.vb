' Base form whose members are Overridable placeholders. The bitmap and tag list properties return
' Nothing, and the display, import and queue methods do nothing, so code holding a csXBForm
' reaches whatever a derived form overrides. The constructor switches the form to user-painted,
' double-buffered drawing.
Imports System.Windows.Forms

Imports csCore

Public Class csXBForm
    Inherits Form
    ''' <summary>
    ''' A getter with no Return yields Nothing in Visual Basic, so callers of these lists must
    ''' handle Nothing when a derived form does not override them.
    ''' </summary>
    Overridable ReadOnly Property CurrentBmp As List(Of BitmapInfo)
        Get

        End Get
    End Property
    Overridable ReadOnly Property AlbumBmp As List(Of BitmapInfo)
        Get

        End Get
    End Property
    Overridable ReadOnly Property AlbumFileBmp As List(Of BitmapInfo)
        Get

        End Get
    End Property

    Overridable ReadOnly Property TagBmp As List(Of BitmapInfo)
        Get

        End Get
    End Property
    Overridable ReadOnly Property TagFileBmp As List(Of BitmapInfo)
        Get

        End Get
    End Property
    Overridable ReadOnly Property KeywordBmp As List(Of BitmapInfo)
        Get

        End Get
    End Property
    Overridable ReadOnly Property KeywordFileBmp As List(Of BitmapInfo)
        Get

        End Get
    End Property
    Overridable ReadOnly Property CurrentTagList As List(Of TagInfo)
        Get

        End Get
    End Property

    ''' <summary>
    ''' Async is optional and defaults to False; the base body ignores it along with every other
    ''' argument.
    ''' </summary>
    Overridable Sub DispAlbum(Optional ByVal Async As Boolean = False)

    End Sub
    Overridable Sub DispAlbumFile(ByVal AlbumID As String, Optional ByVal Async As Boolean = False)

    End Sub
    Overridable Sub DispTag(Optional ByVal Async As Boolean = False)

    End Sub
    Overridable Sub DispTagFile(ByVal TagName As String, Optional ByVal Async As Boolean = False)

    End Sub
    Overridable Sub DispQueue(Optional ByVal Async As Boolean = False)

    End Sub
    Overridable Sub DispQueueFile(ByVal QueueID As String, Optional ByVal Async As Boolean = False)

    End Sub
    Overridable Sub DispKeyword(Optional ByVal Async As Boolean = False)

    End Sub
    Overridable Sub DispKeywordFile(ByVal Keyword As String, Optional ByVal Async As Boolean = False)

    End Sub
    ''' <summary>
    ''' The two overloads differ only in the file list type, plain paths or TagSetFileInfo entries,
    ''' and the call resolves by the argument's static type.
    ''' </summary>
    Overridable Sub ImportFilesMethod(ByVal AlbumName As String, ByVal Files As List(Of String), ByVal DeleteOriginal As Boolean)

    End Sub
    Overridable Sub ImportFilesMethod(ByVal AlbumName As String, ByVal Files As List(Of TagSetFileInfo), ByVal DeleteOriginal As Boolean)

    End Sub
    ''' <summary>
    ''' Does nothing in the base form; a derived form overrides it to build a queue from the list.
    ''' </summary>
    Overridable Sub CreateQueueForFileList(ByVal lists As List(Of csFileInfo))

    End Sub
    Overridable Sub AddQueueForFileList(ByVal QueueID As String, ByVal lists As List(Of csFileInfo))

    End Sub

    ''' <summary>
    ''' Same paint styles as the custom controls: all drawing goes through the paint handler into an
    ''' off-screen buffer, and a resize triggers a full repaint.
    ''' </summary>
    Sub New()

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub
End Class
