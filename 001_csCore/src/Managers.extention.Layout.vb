Imports System.Drawing

''' <summary>
''' Layout of the whole board (GetPaintFullArea) for each scroll direction and paint course. A
''' cell is PCLSize + 2 × PCLPadding square; a breaker row is c_ViewBreakerHeight + PCLPadding
''' high and starts a fresh row, as in Paint. scrollwidth is the room a scroll bar takes: from the
''' width when scrolling vertically, from the height when scrolling horizontally.
''' </summary>
Partial Public Class clsViewBoardControl

    ''' <summary>
    ''' Vertical scrolling, rows filled left to right (or right to left): as many columns as fit
    ''' the panel width between the paddings, and as many rows as needed for count items.
    ''' </summary>
    Private Function GetPaintFullAreaToVerticalForLeftAndRight(count As Integer, scrollwidth As Integer) As PaintInfo
        Dim pi As New PaintInfo
        Dim cell As Integer = PCLSize + (PCLPadding * 2)
        pi.PanelArea = New Rectangle(0, 0, pnlViewBoard.Width - scrollwidth, pnlViewBoard.Height)
        pi.PageColumnCount = Math.Max(1, (pi.PanelArea.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight)) \ cell)
        pi.PageRowCount = GetPaintCountY()
        pi.FullColumnCount = pi.PageColumnCount

        Dim Y As Integer = ViewBoardPaddingTop
        Dim rows As Integer = 0
        Dim col As Integer = 0
        For i As Integer = 0 To count - 1
            If GetItemType(i) = "breaker" Then
                If col > 0 Then
                    Y += cell
                    rows += 1
                    col = 0
                End If
                Y += c_ViewBreakerHeight + PCLPadding
                rows += 1
            Else
                col += 1
                If col = pi.FullColumnCount Then
                    Y += cell
                    rows += 1
                    col = 0
                End If
            End If
        Next
        If col > 0 Then
            Y += cell
            rows += 1
        End If
        pi.FullRowCount = rows
        Dim width As Integer = ViewBoardPaddingLeft + (cell * pi.FullColumnCount) + ViewBoardPaddingRight
        pi.FullArea = New Rectangle(0, 0, width, Y + ViewBoardPaddingBottom)
        pi.PageArea = New Rectangle(0, 0, width, ViewBoardPaddingTop + (cell * pi.PageRowCount) + ViewBoardPaddingBottom)
        Return pi
    End Function

    ''' <summary>
    ''' Vertical scrolling, top to bottom: one picture a row, each as wide as the panel allows
    ''' (the width Paint draws it at), so row heights follow the pictures.
    ''' </summary>
    Private Function GetPaintFullAreaToVerticalForUpAndDown(count As Integer, scrollwidth As Integer) As PaintInfo
        Dim pi As New PaintInfo
        pi.PanelArea = New Rectangle(0, 0, pnlViewBoard.Width - scrollwidth, pnlViewBoard.Height)
        pi.PageColumnCount = 1
        pi.FullColumnCount = 1

        ' The same available width as in Paint and GetPaintStartY.
        Dim csw As Integer = pi.PanelArea.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight + PCLPadding + PCLPadding)
        If vsbFLP IsNot Nothing AndAlso vsbFLP.Visible = True Then csw -= vsbFLP.Width
        Dim Y As Integer = ViewBoardPaddingTop
        Dim pageBottom As Integer = pi.PanelArea.Height - ViewBoardPaddingBottom
        For i As Integer = 0 To count - 1
            If GetItemType(i) = "breaker" Then
                Y += c_ViewBreakerHeight + PCLPadding
            Else
                Dim h As Integer = PCLSize
                If CurrentBmp IsNot Nothing AndAlso i < CurrentBmp.Count AndAlso CurrentBmp(i).SourceBmp IsNot Nothing Then
                    h = ImageModules.GetResizeForWidth(CurrentBmp(i).SourceBmp.Size, csw, True, ZoomRatio).Height
                End If
                Y += (PCLPadding * 2) + h
            End If
            pi.FullRowCount += 1
            If Y <= pageBottom Then pi.PageRowCount += 1
        Next
        If pi.PageRowCount = 0 AndAlso pi.FullRowCount > 0 Then pi.PageRowCount = 1
        pi.FullArea = New Rectangle(0, 0, pi.PanelArea.Width, Y + ViewBoardPaddingBottom)
        pi.PageArea = New Rectangle(0, 0, pi.PanelArea.Width, pi.PanelArea.Height)
        Return pi
    End Function

    ''' <summary>
    ''' Horizontal scrolling, left to right (or right to left): the items in one row, as
    ''' GetPaintStartIndex walks them, as many columns a page as fit the panel width.
    ''' </summary>
    Private Function GetPaintFullAreaToHorizontalForLeftAndRight(count As Integer, scrollwidth As Integer) As PaintInfo
        Dim pi As New PaintInfo
        Dim cell As Integer = PCLSize + (PCLPadding * 2)
        pi.PanelArea = New Rectangle(0, 0, pnlViewBoard.Width, pnlViewBoard.Height - scrollwidth)
        pi.PageColumnCount = Math.Max(1, (pi.PanelArea.Width - (ViewBoardPaddingLeft + ViewBoardPaddingRight)) \ cell)
        pi.PageRowCount = 1
        pi.FullRowCount = 1

        Dim X As Integer = ViewBoardPaddingLeft
        For i As Integer = 0 To count - 1
            If GetItemType(i) <> "breaker" Then
                X += cell
                pi.FullColumnCount += 1
            End If
        Next
        Dim height As Integer = ViewBoardPaddingTop + cell + ViewBoardPaddingBottom
        pi.FullArea = New Rectangle(0, 0, X + ViewBoardPaddingRight, height)
        pi.PageArea = New Rectangle(0, 0, ViewBoardPaddingLeft + (cell * pi.PageColumnCount) + ViewBoardPaddingRight, height)
        Return pi
    End Function

    ''' <summary>
    ''' Horizontal scrolling, top to bottom: laid out as in vertical scrolling, one picture a row;
    ''' GetPaintStartX measures this course along Y as well.
    ''' </summary>
    Private Function GetPaintFullAreaToHorizontalForUpAndDown(count As Integer, scrollwidth As Integer) As PaintInfo
        Return GetPaintFullAreaToVerticalForUpAndDown(count, 0)
    End Function

    ''' <summary>Type of item i ("file" or "breaker"); items beyond CurrentBmp count as files.</summary>
    Private Function GetItemType(i As Integer) As String
        If CurrentBmp Is Nothing OrElse i >= CurrentBmp.Count Then Return "file"
        Return CurrentBmp(i).Type
    End Function

End Class
