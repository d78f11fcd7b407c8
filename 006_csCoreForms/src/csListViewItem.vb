Imports System.Drawing.Font
Imports System.Drawing.FontStyle
Imports System.Windows.Forms
''' <summary>
''' 拡張ListViewItem
''' </summary>
''' <remarks></remarks>
Public Class csListViewItem
    Inherits System.Windows.Forms.ListViewItem

    ''' <summary>
    ''' 辞書に登録されている項目の位置
    ''' </summary>
    ''' <remarks></remarks>
    Private c_DimIndex As Integer

    ''' <summary>
    ''' Both constructors set this to -1, so -1 means no position has been assigned.
    ''' </summary>
    Public Property DimIndex() As Integer
        Get
            Return c_DimIndex
        End Get
        Set(ByVal value As Integer)
            c_DimIndex = value
        End Set
    End Property

    Public Sub New()
        DimIndex = -1
    End Sub

    Public Sub New(ByVal keyname As String, ByVal text As String, ByVal imageKey As String)
        MyBase.New(text, imageKey)
        ' keyname becomes Name, which ListView uses for string-key lookups such as ContainsKey.
        MyBase.Name = keyname
        DimIndex = -1
    End Sub

    ''' <summary>
    ''' A copy of the same type, as the callers cast it back (Mono's ListViewItem.Clone makes a plain ListViewItem).
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim item As New csListViewItem
        item.Text = Me.Text
        item.ImageIndex = Me.ImageIndex
        item.ImageKey = Me.ImageKey
        item.Tag = Me.Tag
        item.Name = Me.Name
        item.Group = Me.Group
        item.DimIndex = Me.DimIndex
        For i As Integer = 1 To Me.SubItems.Count - 1
            item.SubItems.Add(Me.SubItems(i).Text)
        Next
        Return item
    End Function

End Class
