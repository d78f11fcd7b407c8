' Drawing helpers that read six-digit hex strings as colors, test two colors against a per-channel
' tolerance, map setting flags onto GDI+ interpolation and quality modes, and center a child
' rectangle in a parent area. The functions keep no state and do not call one another.
Imports System.Drawing

Public Module DrawingModules
    Public Function GetColor(ByVal Value As String) As System.Drawing.Color
        ' Characters 1-2, 3-4 and 5-6 are read as hex red, green and blue, so "1A2B3C" gives 26,
        ' 43, 60 with alpha 255. A shorter string or a non-hex digit makes CInt throw.
        Return Color.FromArgb(CInt("&H" & Mid(Value, 1, 2)),
                              CInt("&H" & Mid(Value, 3, 2)),
                              CInt("&H" & Mid(Value, 5, 2)))
    End Function

    Public Function isMatchingColor(ByVal SrcColor As Color, ByVal DestColor As Color, ByVal range As Integer)
        ' Each channel of DestColor must lie in the inclusive band SrcColor ± range. With R = 100
        ' and range 5, values 95 to 105 pass and 106 fails. The first channel out of band ends the
        ' test.
        If SrcColor.R - range > DestColor.R OrElse DestColor.R > SrcColor.R + range Then
            Return False
        End If
        If SrcColor.G - range > DestColor.G OrElse DestColor.G > SrcColor.G + range Then
            Return False
        End If
        If SrcColor.B - range > DestColor.B OrElse DestColor.B > SrcColor.B + range Then
            Return False
        End If
        Return True
    End Function

    '説明:flgにそったInterpolationMode値を返す
    Public Function GetInterpolationMode(ByVal flg As String) As Drawing2D.InterpolationMode
        ' Flag "9" and any unlisted value, Nothing included, fall back to Bilinear.
        Select Case flg
            Case "1"
                Return Drawing2D.InterpolationMode.Low
            Case "2"
                Return Drawing2D.InterpolationMode.NearestNeighbor
            Case "3"
                Return Drawing2D.InterpolationMode.Bilinear
            Case "4"
                Return Drawing2D.InterpolationMode.Bicubic
            Case "5"
                Return Drawing2D.InterpolationMode.High
            Case "6"
                Return Drawing2D.InterpolationMode.HighQualityBilinear
            Case "7"
                Return Drawing2D.InterpolationMode.HighQualityBicubic
            Case "9"
                Return Drawing2D.InterpolationMode.Bilinear
            Case Else
                Return Drawing2D.InterpolationMode.Bilinear
        End Select
    End Function
    '説明:flgにそったQuality値を返す
    Public Function GetQualityMode(ByVal flg As String) As Drawing2D.QualityMode
        Select Case flg
            Case "1"
                Return Drawing2D.QualityMode.Default
            Case "2"
                Return Drawing2D.QualityMode.Low
            Case "3"
                Return Drawing2D.QualityMode.High
            Case "9"
                Return Drawing2D.QualityMode.Default
            Case Else
                Return Drawing2D.QualityMode.Default
        End Select
    End Function

    Public Function GetPaintRectangleForCenter(ByVal parentarea As Rectangle, ByVal childsize As Size) As Rectangle
        ' The / makes the offsets Double, and they are rounded to the nearest even integer on
        ' conversion. A 101-wide parent and a 50-wide child give 25.5, which becomes 26. A child
        ' larger than the parent gets a negative offset.
        Dim rt As New Rectangle(parentarea.X + (parentarea.Width - childsize.Width) / 2, _
                                             parentarea.Y + (parentarea.Height - childsize.Height) / 2, _
                                             childsize.Width, childsize.Height)
        Return rt
    End Function
End Module
