' Double-buffered track bar whose empty OnPaintBackground override skips the base background
' painting.
Imports System.Windows.Forms

Public Class csTrackBar
    Inherits TrackBar
    Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)

    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

End Class
