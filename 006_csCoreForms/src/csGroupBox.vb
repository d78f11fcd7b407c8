Imports System.Windows.Forms

''' <summary>
''' GroupBox with the same flicker-free painting styles as the other custom controls.
''' </summary>
Public Class csGroupBox
    Inherits GroupBox
    Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

End Class
