Option Strict On
Option Explicit On


Public Class ScreenModules

    ''' <summary>
    ''' Full bounds of the primary monitor only, including the taskbar area.
    ''' </summary>
    Public Function GetScreenRect() As System.Drawing.Rectangle
        Dim c_PrimaryScreen As System.Windows.Forms.Screen = System.Windows.Forms.Screen.PrimaryScreen
        Return c_PrimaryScreen.Bounds
    End Function

    ''' <summary>
    ''' The primary monitor's area minus the taskbar and docked toolbars, in screen coordinates.
    ''' </summary>
    Public Function GetDeskTopRect() As System.Drawing.Rectangle
        Dim c_PrimaryScreen As System.Windows.Forms.Screen = System.Windows.Forms.Screen.PrimaryScreen
        Return c_PrimaryScreen.WorkingArea
    End Function

End Class
