' Draws a tab strip entirely by hand instead of using the system renderer. OnPaint fills the
' control and the page area with the ControlColor brush. It then renders each tab into an
' off-screen bitmap laid out horizontally, rotates that bitmap to match Alignment, and copies it
' onto the tab's rectangle. Unselected tabs are drawn in a first pass and the selected tab in a
' second, so its enlarged, outlined shape lands on top of its neighbours. The three color
' properties rebuild cached brushes that OnPaint reads on every paint.
Imports System.Drawing
Imports System.Windows.Forms

Public Class csTabControl
    Inherits TabControl

#Region " Variables "

    ''' <summary>
    ''' Brushes cached between paints. ControlColor replaces the unselected back brush, TabBackColor
    ''' and TabForeColor replace the selected ones, and the unselected fore brush is only set, to
    ''' gray, in the constructor.
    ''' </summary>
    Private UnSelectedTabBackBrush As SolidBrush
    Private UnSelectedTabForeBrush As SolidBrush
    Private SelectedTabBackBrush As SolidBrush
    Private SelectedTabForeBrush As SolidBrush
#End Region

#Region "Public Property"

    Private c_ControlColor As Color
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DefaultValue(GetType(Color), "SystemColors.Control")> _
    Public Property ControlColor() As Color
        Get
            Return c_ControlColor
        End Get
        Set(ByVal value As Color)
            ' Disposing the previous brush before creating the new one keeps a single live brush
            ' per color. This brush fills both the control background and every unselected tab.
            c_ControlColor = value
            If Not IsNothing(UnSelectedTabBackBrush) Then UnSelectedTabBackBrush.Dispose()
            UnSelectedTabBackBrush = New SolidBrush(value)
        End Set
    End Property

    Private c_TabBackColor As Color
    <System.ComponentModel.Browsable(True), _
   System.ComponentModel.DefaultValue(GetType(Color), "Color.Gray")> _
    Public Property TabBackColor() As Color
        Get
            Return c_TabBackColor
        End Get
        Set(ByVal value As Color)
            ' Fill color used only for the selected tab.
            c_TabBackColor = value
            If Not IsNothing(SelectedTabBackBrush) Then SelectedTabBackBrush.Dispose()
            SelectedTabBackBrush = New SolidBrush(value)
        End Set
    End Property

    Private c_TabForeColor As Color
    <System.ComponentModel.Browsable(True), _
   System.ComponentModel.DefaultValue(GetType(Color), "Color.Red")> _
    Public Property TabForeColor() As Color
        Get
            Return c_TabForeColor
        End Get
        Set(ByVal value As Color)
            ' Text color of the selected tab; unselected text is drawn with the fixed gray brush.
            c_TabForeColor = value
            If Not IsNothing(SelectedTabForeBrush) Then SelectedTabForeBrush.Dispose()
            SelectedTabForeBrush = New SolidBrush(value)
        End Set
    End Property

#End Region

#Region "Constructor"

    Sub New()
        ' UserPaint with AllPaintingInWmPaint sends all drawing through OnPaint with no separate
        ' erase step, double buffering composes it off-screen, and ResizeRedraw repaints
        ' everything when the size changes.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        ' Fixed size mode gives every tab the same size regardless of its text.
        Me.SizeMode = TabSizeMode.Fixed
        Me.Appearance = Windows.Forms.TabAppearance.Normal
        ' Assigning through the properties runs their setters, which create the brushes OnPaint
        ' needs before the first paint.
        Me.ControlColor = SystemColors.Control
        Me.TabBackColor = Color.Gray
        Me.TabForeColor = Color.Red

        UnSelectedTabForeBrush = New SolidBrush(Color.Gray)
        ' Replaces the back brush that the ControlColor setter just created with a fresh one of
        ' the same color.
        If Not IsNothing(UnSelectedTabBackBrush) Then UnSelectedTabBackBrush.Dispose()
        UnSelectedTabBackBrush = New SolidBrush(ControlColor)
    End Sub
#End Region
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim UnSelectedTab As SolidBrush = Me.UnSelectedTabBackBrush

        Dim x As Integer = Me.ClientRectangle.X
        Dim y As Integer = Me.ClientRectangle.Y
        ' The fill stops two pixels short of the right and bottom edges, and the white outline is
        ' then drawn along the outer edge.
        g.FillRectangle(UnSelectedTab, New Rectangle(x, y, Me.ClientRectangle.Width - 2, Me.ClientRectangle.Height - 2))

        e.Graphics.DrawRectangle(Pens.White, New Rectangle(Me.ClientRectangle.X, Me.ClientRectangle.Y, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1))

        ' With no pages only the frame is drawn, and returning here keeps TabPages.Item(0) below
        ' from being reached.
        If Me.TabPages.Count = 0 Then
            Return
        End If

        Dim CurrentTab As TabPage = Me.TabPages.Item(0)
        ' Uses the first page's bounds as the page area, grown 2 pixels up and left and 3 pixels
        ' right and down so it covers the page frame. For example, bounds (4,26,192,170) give
        ' (2,24,197,175).
        Dim BorderRect As New Rectangle(CurrentTab.Bounds.X - 2, CurrentTab.Bounds.Y - 2, CurrentTab.Bounds.Width + 5, CurrentTab.Bounds.Height + 5)
        e.Graphics.FillRectangle(UnSelectedTab, BorderRect)

        For i As Integer = 0 To TabPages.Count - 1
            CurrentTab = TabPages.Item(i)

            ' The selected tab is skipped here and drawn by the second loop after all the others,
            ' so it overlaps them.
            If CurrentTab Is SelectedTab Then Continue For

            Dim r As Rectangle = GetTabRect(i)

            Dim FullTabState As System.Windows.Forms.VisualStyles.TabItemState

            If Not Me.Enabled Then
                FullTabState = VisualStyles.TabItemState.Disabled
            Else
                FullTabState = If(SelectedIndex = i, VisualStyles.TabItemState.Selected, VisualStyles.TabItemState.Normal)
            End If

            If SelectedIndex = i Then
                If Alignment = TabAlignment.Top Then
                    r.Height += 1
                ElseIf Alignment = TabAlignment.Bottom Then
                    r.Y -= 2
                    r.Height += 2
                ElseIf Alignment = TabAlignment.Left Then
                    r.Width += 1
                ElseIf Alignment = TabAlignment.Right Then
                    r.X -= 2
                    r.Width += 2
                End If
            End If

            Dim TabSize As Size
            ' For side tabs the bitmap's width and height are swapped so the text can be laid out
            ' horizontally; the later 90 or 270 degree rotation swaps them back. For example, a
            ' 24x90 tab is drawn on a 90x24 bitmap, which rotates to 24x90.
            If Alignment = TabAlignment.Left OrElse Alignment = TabAlignment.Right Then
                TabSize = New Size(r.Height, r.Width)
            Else
                TabSize = r.Size
            End If

            Dim Text As String = CurrentTab.Text
            ' Bottom tabs show no text, only the blank shape turned 180 degrees.
            If Alignment = TabAlignment.Bottom Then Text = ""

            Dim TabImage As New Bitmap(TabSize.Width, TabSize.Height)
            Dim g1 As Graphics = Graphics.FromImage(TabImage)
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            ' Starting the fill at (2,2) leaves a transparent 2-pixel strip along the top and left
            ' edges, which the rotation moves for other alignments, so neighbouring tabs stay
            ' visibly separate.
            g1.FillRectangle(Me.UnSelectedTabBackBrush, New Rectangle(2, 2, TabImage.Width - 2, TabImage.Height - 2))
            g1.DrawString(Text, CurrentTab.Font, UnSelectedTabForeBrush, New Rectangle(0, 0, TabImage.Width, TabImage.Height), sf)

            g1.Dispose()

            If Alignment = TabAlignment.Bottom Then
                TabImage.RotateFlip(RotateFlipType.Rotate180FlipNone)
            ElseIf Alignment = TabAlignment.Left Then
                TabImage.RotateFlip(RotateFlipType.Rotate270FlipNone)
            ElseIf Alignment = TabAlignment.Right Then
                TabImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
            End If

            e.Graphics.DrawImage(TabImage, r.X, r.Y, TabImage.Width, TabImage.Height)

            TabImage.Dispose()
        Next

        For i As Integer = 0 To TabPages.Count - 1
            CurrentTab = TabPages.Item(i)
            If Not CurrentTab Is SelectedTab Then Continue For

            Dim r As Rectangle = GetTabRect(i)

            Dim FullTabState As System.Windows.Forms.VisualStyles.TabItemState

            If Not Me.Enabled Then
                FullTabState = VisualStyles.TabItemState.Disabled
            Else
                FullTabState = If(SelectedIndex = i, VisualStyles.TabItemState.Selected, VisualStyles.TabItemState.Normal)
            End If

            ' Enlarges the selected tab toward the page so it overlaps the page frame: 1 pixel
            ' down for top tabs, 2 pixels up for bottom tabs, 1 pixel right for left tabs, and 2
            ' pixels left for right tabs.
            If SelectedIndex = i Then
                If Alignment = TabAlignment.Top Then
                    r.Height += 1
                ElseIf Alignment = TabAlignment.Bottom Then
                    r.Y -= 2
                    r.Height += 2
                ElseIf Alignment = TabAlignment.Left Then
                    r.Width += 1
                ElseIf Alignment = TabAlignment.Right Then
                    r.X -= 2
                    r.Width += 2
                End If
            End If

            Dim TabSize As Size
            If Alignment = TabAlignment.Left OrElse Alignment = TabAlignment.Right Then
                TabSize = New Size(r.Height, r.Width)
            Else
                TabSize = r.Size
            End If

            Dim Text As String = CurrentTab.Text
            If Alignment = TabAlignment.Bottom Then Text = ""

            ' The bitmap is one pixel larger each way than the tab size so the white outline fits
            ' inside it.
            Dim TabImage As New Bitmap(TabSize.Width + 1, TabSize.Height + 1)
            Dim g1 As Graphics = Graphics.FromImage(TabImage)
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            g1.FillRectangle(Me.SelectedTabBackBrush, New Rectangle(1, 1, TabImage.Width - 2, TabImage.Height - 1))
            ' A bold copy of the page font is created on each paint and disposed by Using.
            Using BoldFont As New Font(CurrentTab.Font.Name, CurrentTab.Font.Size, FontStyle.Bold)
                g1.DrawString(Text, BoldFont, SelectedTabForeBrush, New Rectangle(0, 0, TabImage.Width, TabImage.Height), sf)
            End Using
            ' The outline's height equals the bitmap height, so its bottom edge falls just outside
            ' the image and is dropped. After rotation, that open side is the one facing the page.
            g1.DrawRectangle(Pens.White, New Rectangle(0, 0, TabImage.Width - 1, TabImage.Height))

            g1.Dispose()

            If Alignment = TabAlignment.Bottom Then
                TabImage.RotateFlip(RotateFlipType.Rotate180FlipNone)
            ElseIf Alignment = TabAlignment.Left Then
                TabImage.RotateFlip(RotateFlipType.Rotate270FlipNone)
            ElseIf Alignment = TabAlignment.Right Then
                TabImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
            End If

            e.Graphics.DrawImage(TabImage, r.X, r.Y, TabImage.Width, TabImage.Height)

            ' The icon is a square sized from the adjusted tab height and inset 5 pixels, so a
            ' height of 21 gives 16x16 at (r.X+5, r.Y+5). Only the selected tab shows its icon,
            ' and a page whose ImageIndex is 0 or above needs ImageList to be set.
            Dim TabIconSize As Integer = r.Height
            If CurrentTab.ImageIndex >= 0 Then
                e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                e.Graphics.DrawImage(Me.ImageList.Images(CurrentTab.ImageIndex), r.X + 5, r.Y + 5, TabIconSize - 5, TabIconSize - 5)
            End If

            TabImage.Dispose()
        Next
    End Sub
End Class
