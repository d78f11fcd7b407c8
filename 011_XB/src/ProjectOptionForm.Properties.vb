' Exposes the dialog's settings as properties backed by c_ fields, with no checks or conversion.
' Paths, folders and license mode are write-only inputs, the tag, extension and size lists can be
' read and replaced, and the reload flag can only be read.
Imports csCore
Imports csCore.FileType
Imports csCore.FileCtrl
Imports csCore.Forms
Imports csCore.Lib.Images
Imports csCore.Lib.Arc
Imports csView

Partial Public Class ProjectOptionForm : Inherits csDialogBaseForm

#Region "extProperty"
    ''' <summary>
    ''' Write-only, so the value can be assigned from outside but never read back through this
    ''' property.
    ''' </summary>
    Public WriteOnly Property SystemConfigPath As String
        Set
            c_SystemConfigPath = Value
        End Set
    End Property
    Public WriteOnly Property SystemThemePath As String
        Set
            c_SystemThemePath = Value
        End Set
    End Property
    Public WriteOnly Property ProjectConfigPath As String
        Set
            c_ProjectConfigPath = Value
        End Set
    End Property
    Public WriteOnly Property ProjectLibraryFolder As String
        Set
            c_ProjectLibraryFolder = Value
        End Set
    End Property
    Public WriteOnly Property ProjectThumbFolder As String
        Set
            c_ProjectThumbFolder = Value
        End Set
    End Property
    Public WriteOnly Property ProjectFilterFolder As String
        Set
            c_ProjectFilterFolder = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the stored list reference itself, not a copy, so any changes the caller
    ''' or form makes to its items are seen by both sides.
    ''' </summary>
    Public Property TagList As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal Value As List(Of TagInfo))
            c_TagList = Value
        End Set
    End Property
    Public Property ExtList As List(Of ExtInfo)
        Get
            Return c_ExtList
        End Get
        Set(ByVal Value As List(Of ExtInfo))
            c_ExtList = Value
        End Set
    End Property
    Public Property SizeList As List(Of SizeInfo)
        Get
            Return c_SizeList
        End Get
        Set(ByVal Value As List(Of SizeInfo))
            c_SizeList = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the license mode as given; the mode cannot be read back through this property.
    ''' </summary>
    Public WriteOnly Property LicenseMode As xbLicenseMode
        Set(ByVal value As xbLicenseMode)
            c_LicenseMode = value
        End Set
    End Property
    ''' <summary>
    ''' 再ロード要求が発生したか? 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ProjectReload As Boolean
        Get
            ' Only code inside the class can change c_ProjectReload, because this property has no
            ' setter.
            Return c_ProjectReload
        End Get
    End Property
#End Region

End Class
