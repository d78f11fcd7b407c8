' Builds the form through InitializeComponent and, on disposal, releases its designer components
' before the base form, while also holding the form's layout defaults, view flags, bitmap lists
' and a lock object.
Imports csCore
Imports csCore.Forms

Partial Public Class XB
    Inherits csXBForm

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is true, and the Nothing check covers a
            ' form with no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base Dispose still runs if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "ViewBreaker"

#Region "Controls - TILES"

    Dim TileSize As Integer = 120
#End Region
#Region "Controls - General"
    Dim LeftContainerIndex As Integer = 0
    Dim LeftContainerMinWidth As Integer = 120
    Dim LeftContainerDefWidth As Integer = 263
    Dim RightContainerIndex As Integer = 2
    Dim RightContainerMinWidth As Integer = 120
    Dim RightContainerDefWidth As Integer = 245
#End Region

#Region "ViewBreaker"
    Dim AlbumViewBreaker As Boolean = False
    Dim ExtViewBreaker As Boolean = False
    Dim SizeViewBreaker As Boolean = False
    Dim TagViewBreaker As Boolean = False
#End Region

#Region "Current Bitmaps"
    Dim dsCurrentBmp As New List(Of BitmapInfo)
    Dim dsFilterSourceBmp As New List(Of BitmapInfo)
    Dim hasBmpRect As New Hashtable()
#End Region

#End Region

#Region "Refresh"
    ''' <summary>
    ''' Being ReadOnly, the lock reference never changes, so every lock taken on it uses the same
    ''' object.
    ''' </summary>
    Private ReadOnly SyncObject As Object = New Object()
    Dim PaintIndex As Integer = -1
#End Region

End Class
