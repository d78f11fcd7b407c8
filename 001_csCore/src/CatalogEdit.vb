' Wraps one XML catalog file: a constructor fixes its path, Open loads it into an XmlDocument,
' creating it first by default, and Close saves that document back to the same path.
Imports System.IO
Imports System
Imports System.Xml

Public Class CatalogEdit
    Dim CatalogPath As String
    Dim XmlDocument As XmlDocument
    Public Property FolderPath As String
    Public Property FileName As String
    ''' <summary>
    ''' This form takes the full catalog path and leaves FolderPath and FileName unset.
    ''' </summary>
    Sub New(Path As String)
        CatalogPath = Path
    End Sub

    Sub New(Path As String, Name As String, Optional ByVal ext As String = ".xif")
        FolderPath = Path
        FileName = Name
        ' For example, ("/pics", "cat") with the default ext gives "/pics/cat.xif".
        CatalogPath = FolderPath & "/" & FileName & ext
    End Sub

    Function Open(Optional ByVal AutoCreate As Boolean = True) As Boolean
        If AutoCreate Then
            Me.Create()
        End If
        XmlDocument = New XmlDocument
        XmlDocument.XmlResolver = Nothing
        XmlDocument.Load(CatalogPath)
        Return True
    End Function

    Function Create() As Boolean
        CreateNullCatalog(CatalogPath)
        Return True
    End Function

    ''' <summary>
    ''' Close needs a prior Open, since it saves the document Open loaded.
    ''' </summary>
    Function Close() As Boolean
        XmlDocument.Save(CatalogPath)
        Return True
    End Function

End Class
