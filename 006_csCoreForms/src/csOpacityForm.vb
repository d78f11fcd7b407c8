Imports System.Windows.Forms

''' <summary>
''' 透過フォーム
''' </summary>
''' <remarks></remarks>
Public Class csOpacityForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is separate from Form.Opacity. Assigning it does not change the window's transparency.
    ''' </summary>
    Public _opacity As Single

End Class
