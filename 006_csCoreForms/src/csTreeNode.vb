' Tree node that carries extra data alongside its text: a Type string, an Inherit flag, an array
' of dsMACriteria and a UserOptionInfo. The properties only store and return their fields, so any
' meaning comes from the code that sets and reads them.
Imports csCore

Imports System.Windows.Forms

Public Class csTreeNode
    Inherits TreeNode
    Private c_Type As String
    Public Property Type() As String
        Get
            Return c_Type
        End Get
        Set(ByVal value As String)
            c_Type = value
        End Set
    End Property

    Private c_Inherit As Boolean
    Public Property Inherit As Boolean
        Get
            Return c_Inherit
        End Get
        Set(ByVal value As Boolean)
            c_Inherit = value
        End Set
    End Property

    Private c_MACriteria() As dsMACriteria
    Public Property MACriteria() As dsMACriteria()
        Get
            Return c_MACriteria
        End Get
        Set(ByVal value() As dsMACriteria)
            c_MACriteria = value
        End Set
    End Property


    Private c_UserOption As UserOptionInfo
    Public Property UserOption As UserOptionInfo
        Get
            Return c_UserOption
        End Get
        Set(ByVal value As UserOptionInfo)
            c_UserOption = value
        End Set
    End Property


    Sub New()
        MyBase.New()
        ' Visual Basic array bounds are inclusive, so (0) creates a one-slot array rather than an
        ' empty one; MACriteria starts out non-Nothing from either constructor.
        c_MACriteria = New dsMACriteria(0) {}
    End Sub
    Sub New(ByVal value As String)
        MyBase.New(value)
        c_MACriteria = New dsMACriteria(0) {}
    End Sub
End Class
