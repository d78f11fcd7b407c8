' Table layout panel that does all its drawing in OnPaint with double buffering; the empty
' OnPaintBackground skips the base background fill.
Imports System.Windows.Forms

Public Class csTableLayoutPanel
    Inherits TableLayoutPanel
    Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

End Class
