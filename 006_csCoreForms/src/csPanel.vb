Imports System.Windows.Forms

''' <summary>
''' Panel with the same flicker-free painting styles as the other custom controls. The view
''' boards draw on it in their Paint handlers.
''' </summary>
Public Class csPanel
    Inherits Panel
    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

End Class
