' Paints a color gradient into a panel, chosen by the selected tab, and repaints whenever the tab
' changes. Tabs 1 to 3 give a red, green or blue ramp, and tab 4 gives a gray ramp.
Option Explicit On
Option Strict On
Public Class ColorForm

    Private Sub tabCOLOR_SEL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabCOLOR_SEL.SelectedIndexChanged
        ' The paint handler draws every pixel with its own pen, so a wait cursor is shown while it
        ' runs.
        Me.Cursor = Cursors.WaitCursor
        ' Refresh repaints at once, so the cursor is reset only after painting ends.
        Me.pnlCOLOR.Refresh()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub pnlCOLOR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlCOLOR.Paint
        e.Graphics.Clear(Color.Black)
        Dim cr As Byte
        Dim cg As Byte
        Dim cb As Byte
        Dim p As Pen
        For i As Integer = 0 To Me.pnlCOLOR.Width
            For k As Integer = 0 To Me.pnlCOLOR.Height
                Select Case tabCOLOR_SEL.SelectedIndex
                    Case 1
                        ' Intensity grows with the product i*k, from 0 along the top and left
                        ' edges to 255 at the bottom-right corner. At the panel's center it is
                        ' 0.25*255 = 63.75, which CByte rounds to 64.
                        cr = CByte(Math.Min((CDbl(i) * CDbl(k)) / (CDbl(pnlCOLOR.Width) * CDbl(pnlCOLOR.Height)) * 255, 255))
                        cg = 0
                        cb = 0
                    Case 2
                        cr = 0
                        cg = CByte(Math.Min((CDbl(i) * CDbl(k)) / (CDbl(pnlCOLOR.Width) * CDbl(pnlCOLOR.Height)) * 255, 255))
                        cb = 0
                    Case 3
                        cr = 0
                        cg = 0
                        cb = CByte(Math.Min((CDbl(i) * CDbl(k)) / (CDbl(pnlCOLOR.Width) * CDbl(pnlCOLOR.Height)) * 255, 255))
                    Case 4
                        ' All three channels get the same value, so the ramp is gray.
                        cr = CByte(Math.Min((CDbl(i) * CDbl(k)) / (CDbl(pnlCOLOR.Width) * CDbl(pnlCOLOR.Height)) * 255, 255))
                        cg = CByte(Math.Min((CDbl(i) * CDbl(k)) / (CDbl(pnlCOLOR.Width) * CDbl(pnlCOLOR.Height)) * 255, 255))
                        cb = CByte(Math.Min((CDbl(i) * CDbl(k)) / (CDbl(pnlCOLOR.Width) * CDbl(pnlCOLOR.Height)) * 255, 255))
                    Case Else
                        ' カラー
                End Select
                p = New Pen(Color.FromArgb(cr, cg, cb))
                ' Each 1-by-1 outline touches a 2-by-2 block, and later pixels draw over the
                ' overlap.
                e.Graphics.DrawRectangle(p, New Rectangle(i, k, 1, 1))
                p.Dispose()
            Next k
        Next i
    End Sub
End Class
