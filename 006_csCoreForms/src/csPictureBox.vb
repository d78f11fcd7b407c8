Imports System.Windows.Forms

''' <summary>
''' PictureBox with the same flicker-free painting styles as the other custom controls. The
''' forms draw the preview in its Paint handler.
''' </summary>
Public Class csPictureBox
    Inherits PictureBox
    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

End Class
