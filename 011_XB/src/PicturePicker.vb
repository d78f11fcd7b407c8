' Shows the pictures a caller puts in CurrentBmp as a grid of tiles on a scrollable panel, lets
' the user check at most one of them, and exposes the chosen file and path once OK is pressed.
' Load creates a blank board bitmap and sizes the scrollbar. Each Paint hands layout settings, the
' scroll position and the clickable-region table to a csCore.clsViewBoardControl, then stores the
' regions it returns. A click looks up the tile through those regions, updates the Checked flags
' and the selected file, and repaints. CurrentBmp must be set before the form loads, or the
' scrollbar is never configured.
Imports csCore
Imports System.Drawing.Drawing2D
Public Class PicturePicker

    '----------------------------------------------------------------------------------------
    '
    '   ユーザーに画像を選択させる汎用画像選択フォーム
    '       クライアントはSelectedFile/SelectedFilePathを取得可能
    '
    '----------------------------------------------------------------------------------------

    ''' <summary>フォームに描画を行うビットマップ領域</summary>
    Private CurrentViewBoardBitmap As Bitmap

    ''' <summary>フォームに張り込む背景画像</summary>
    Private CurrentBackGroundBitmap As Bitmap

    ''' <summary>選択されている画像数</summary>
    Private SelectedItemCount As Integer

    ''' <summary>選択されたファイルパス</summary>
    Private c_SelectedFilePath As String
    ''' <summary>選択されたファイル</summary>
    Private c_SelectedFile As csCore.csFileInfo
    ''' <summary>ビュー領域に表示されているファイルのコレクションを格納</summary>
    Private c_CurrentBmp As List(Of csCore.BitmapInfo)
    ''' <summary>ビュー領域にて表示されている画像のクリック可能領域（ビットマップ全体Point情報）</summary>
    Private c_hasBmpRect As Hashtable


    ''' <summary>ユーザーが選択したファイル（Fileのリストから１件抽出したもの）へアクセスするためのアクセサ</summary>
    Public ReadOnly Property SelectedFile() As csCore.csFileInfo
        Get
            Return Me.c_SelectedFile
        End Get
    End Property
    ''' <summary>ユーザーが選択したファイルのパス</summary>
    Public ReadOnly Property SelectedFilePath() As String
        Get
            Return Me.c_SelectedFilePath
        End Get
    End Property

    ''' <summary>
    ''' The list shown on the board; each item's Checked flag holds the selection state that the
    ''' click handler updates.
    ''' </summary>
    Public Property CurrentBmp() As List(Of csCore.BitmapInfo)
        Set(ByVal value As List(Of csCore.BitmapInfo))
            Me.c_CurrentBmp = value
        End Set
        Get
            Return Me.c_CurrentBmp
        End Get
    End Property
    ''' <summary>
    ''' Clickable regions that clsViewBoardControl fills during Paint and that the click handler
    ''' reads to map a point to a list index.
    ''' </summary>
    Public Property hasBmpRect() As Hashtable
        Set(ByVal value As Hashtable)
            Me.c_hasBmpRect = value
        End Set
        Get
            Return Me.c_hasBmpRect
        End Get
    End Property
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The board bitmap takes the panel size at load time and is filled with the control
        ' colour; Paint copies it once into the background cache.
        Me.CurrentViewBoardBitmap = New Bitmap(Me.pnlVIEWBOARD.Width, Me.pnlVIEWBOARD.Height)
        Dim g As Graphics = Graphics.FromImage(Me.CurrentViewBoardBitmap)
        Using br As New SolidBrush(SystemColors.Control)
            g.FillRectangle(br, 0, 0, Me.pnlVIEWBOARD.Width, Me.pnlVIEWBOARD.Height)
        End Using
        g.Dispose()
        ' Nothing starts selected, so OK stays disabled until a click checks an item.
        Me.SelectedItemCount = 0
        Me.cmdSELECT.Enabled = False
        SetScrollBar()
    End Sub
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Both bitmaps are freed and set to Nothing, so later Paint calls return early.
        If Not IsNothing(Me.CurrentViewBoardBitmap) Then Me.CurrentViewBoardBitmap.Dispose()
        Me.CurrentViewBoardBitmap = Nothing
        If Not IsNothing(Me.CurrentBackGroundBitmap) Then Me.CurrentBackGroundBitmap.Dispose()
        Me.CurrentBackGroundBitmap = Nothing
    End Sub
    ''' <summary>
    ''' A nonzero count replaces the list size in the layout; zero uses CurrentBmp.Count and leaves
    ''' the scrollbar untouched when the list is Nothing. These layout values must match those in
    ''' Paint, or the scroll range will not fit the drawn tiles.
    ''' </summary>
    Private Sub SetScrollBar(Optional ByVal count As Integer = 0)
        Dim PaintInfo As csCore.PaintInfo
        Dim cPCL As New csCore.clsViewBoardControl
        cPCL.CurrentBmp = CurrentBmp
        cPCL.pnlViewBoard = Me.pnlVIEWBOARD
        cPCL.vsbFLP = Me.vsbFLP
        cPCL.ViewBoardPaintCourseOption = pvViewCource.TopToBottom
        cPCL.ViewBoardPaddingLeft = 10
        cPCL.ViewBoardPaddingTop = 10
        cPCL.ViewBoardPaddingRight = 10
        cPCL.ViewBoardPaddingBottom = 10

        cPCL.PCLSize = 150
        cPCL.PCLPadding = 10
        cPCL.PCLMargin = 10
        cPCL.PCLBackColor = DrawingModules.GetColor("FFFFFF")
        cPCL.PCLBackColorOpacityOption = False
        cPCL.PCLBackColorOpacityValue = 100
        cPCL.PCLBorderColor = DrawingModules.GetColor("000000")
        cPCL.PCLBorderColorOption = "2"
        cPCL.PCLSelectBackColor = DrawingModules.GetColor("FFC0CB")
        '
        If count <> 0 Then
            PaintInfo = cPCL.GetPaintFullArea(count, 0)
        Else
            If IsNothing(Me.CurrentBmp) Then
                Exit Sub
            End If
            PaintInfo = cPCL.GetPaintFullArea(CurrentBmp.Count, 0)
        End If
        ' The value is reset to 0 before Maximum changes, so the board starts at the top.
        Me.vsbFLP.Value = 0
        ' Example: FullArea 1000, panel 400, PageArea 600 gives 600 + 400 + 200 = 1200. If
        ' FullArea 500 is not larger than PageArea 500, it gives 100 + 100 = 200.
        If PaintInfo.FullArea.Height > Me.pnlVIEWBOARD.Height Then
            Dim v As Integer = 0
            v = v + (PaintInfo.FullArea.Height - Me.pnlVIEWBOARD.Height)
            If PaintInfo.FullArea.Height > PaintInfo.PageArea.Height Then
                v = v + (PaintInfo.FullArea.Height - PaintInfo.PageArea.Height)
                v = v + (PaintInfo.PageArea.Height - Me.pnlVIEWBOARD.Height)
            Else
                v = v + (PaintInfo.PageArea.Height - Me.pnlVIEWBOARD.Height)
            End If
            Me.vsbFLP.Maximum = v
            If PaintInfo.FullRowCount - PaintInfo.PageRowCount <> 0 Then
                ' Maximum is divided by the rows beyond one page, e.g. 1200 over 8 - 4 rows gives
                ' 300; CInt rounds the quotient.
                Me.vsbFLP.LargeChange = CInt(Me.vsbFLP.Maximum / (PaintInfo.FullRowCount - PaintInfo.PageRowCount))
            Else
                Me.vsbFLP.LargeChange = CInt(Me.vsbFLP.Maximum / 2)
            End If
            Me.vsbFLP.SmallChange = 20
            Me.vsbFLP.Enabled = True
            Me.vsbFLP.Visible = True
        Else
            ' All tiles fit, so the scrollbar is hidden and has no range.
            Me.vsbFLP.Maximum = 0

            Me.vsbFLP.Enabled = False
            Me.vsbFLP.Visible = False
        End If

    End Sub
    Private Sub cmdSELECT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSELECT.Click
        ' The dialog result tells the caller whether to read SelectedFile and SelectedFilePath
        ' after the form closes.
        Me.DialogResult = Windows.Forms.DialogResult.OK : Me.Close()
    End Sub
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel : Me.Close()
    End Sub
    Private Sub pnlVIEWBORAD_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlVIEWBOARD.Paint
        ' Drawing is skipped before Load has built the board bitmap and after Disposed has freed
        ' it.
        If IsNothing(Me.CurrentViewBoardBitmap) Then Exit Sub
        'パフォーマンス向上のため描画域の更新を確認する
        If IsNothing(Me.CurrentBackGroundBitmap) Then
            csCore.ImageModules.ImageClose(Me.CurrentBackGroundBitmap)
            Me.CurrentBackGroundBitmap = New Bitmap(Me.pnlVIEWBOARD.Width, Me.pnlVIEWBOARD.Height)
            ' The cache is built only while it is Nothing, by scaling the board bitmap to the
            ' panel; later paints reuse it.
            Dim tmpg As Graphics = Graphics.FromImage(Me.CurrentBackGroundBitmap)
            tmpg.InterpolationMode = InterpolationMode.HighQualityBicubic
            tmpg.DrawImage(image:=Me.CurrentViewBoardBitmap, x:=0, y:=0, width:=Me.pnlVIEWBOARD.Width, height:=Me.pnlVIEWBOARD.Height)
            tmpg.Dispose()
        End If

        e.Graphics.DrawImage(Me.CurrentBackGroundBitmap, 0, 0, Me.CurrentBackGroundBitmap.Width, Me.CurrentBackGroundBitmap.Height)
        ' These layout settings repeat SetScrollBar's; change both together, or the tiles and the
        ' scroll range will disagree.
        Dim cPCL As New csCore.clsViewBoardControl
        cPCL.CurrentBmp = Me.CurrentBmp
        cPCL.pnlViewBoard = Me.pnlVIEWBOARD
        cPCL.vsbFLP = Me.vsbFLP
        cPCL.ViewBoardPaintCourseOption = pvViewCource.TopToBottom
        cPCL.ViewBoardPaddingLeft = 10
        cPCL.ViewBoardPaddingTop = 10
        cPCL.ViewBoardPaddingRight = 10
        cPCL.ViewBoardPaddingBottom = 10
        '
        cPCL.PCLSize = 150
        cPCL.PCLPadding = 10
        cPCL.PCLMargin = 10
        cPCL.PCLBackColor = DrawingModules.GetColor("FFFFFF")
        cPCL.PCLBackColorOpacityOption = False
        cPCL.PCLBackColorOpacityValue = 100
        cPCL.PCLBorderColor = DrawingModules.GetColor("000000")
        cPCL.PCLBorderColorOption = "2"
        cPCL.PCLSelectBackColor = DrawingModules.GetColor("FFC0CB")
        '
        cPCL.hasBmpRect = Me.hasBmpRect   '必ず前にやること。
        cPCL.e = e
        cPCL.Paint(-1)
        ' The regions computed for this paint, at the current scroll offset, are kept so clicks
        ' hit the tiles as drawn.
        Me.hasBmpRect = cPCL.hasBmpRect
    End Sub
    Private Sub vsbFLP_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsbFLP.ValueChanged
        ' A scroll repaints the whole panel; Paint passes vsbFLP to the renderer, which draws at
        ' the new offset.
        Me.pnlVIEWBOARD.Refresh()
    End Sub
    Private Sub pnlViewBoard_MouseClick(Optional ByVal sender As System.Object = Nothing, Optional ByVal e As System.Windows.Forms.MouseEventArgs = Nothing) Handles pnlVIEWBOARD.MouseClick

        'クリックされたPCLのINDEXを得る
        Dim tmp_ClickedPictureIndex As Integer = csCore.ImageModules.GetClickablePictureIndex(Me.hasBmpRect, e)
        ' -1 means the click fell outside every tile region.
        If tmp_ClickedPictureIndex = -1 Then Exit Sub

        ' Toggle, remember, clear all, then restore: e.g. with item 2 checked, clicking item 5
        ' leaves only 5 checked, and clicking 5 again leaves nothing checked.
        Me.CurrentBmp(tmp_ClickedPictureIndex).Checked = Not Me.CurrentBmp(tmp_ClickedPictureIndex).Checked
        Dim tmp_Gate As Boolean = Me.CurrentBmp(tmp_ClickedPictureIndex).Checked
        PCL_AllPictureSelectClr()
        Me.CurrentBmp(tmp_ClickedPictureIndex).Checked = tmp_Gate

        If tmp_Gate = True Then
            SelectedItemCount = 1
        Else
            SelectedItemCount = 0
        End If
        If SelectedItemCount = 1 Then
            ' The path is FolderPath and FileName joined with a path separator. When the click
            ' unchecked the item, the path becomes empty, the file is cleared and the select
            ' button is disabled.
            Me.c_SelectedFilePath = Me.CurrentBmp(tmp_ClickedPictureIndex).FolderPath + "/" + Me.CurrentBmp(tmp_ClickedPictureIndex).FileName
            Me.c_SelectedFile = Me.CurrentBmp(tmp_ClickedPictureIndex).FileInfo
            Me.cmdSELECT.Enabled = True
        Else
            Me.c_SelectedFilePath = ""
            Me.c_SelectedFile = Nothing
            Me.cmdSELECT.Enabled = False
        End If
        Me.pnlVIEWBOARD.Refresh()

    End Sub
    ''' <summary>
    ''' Unchecks every item and zeroes the count, so the caller can then check the single chosen
    ''' item.
    ''' </summary>
    Private Sub PCL_AllPictureSelectClr()
        SelectedItemCount = 0
        For i As Integer = 0 To Me.CurrentBmp.Count - 1
            Me.CurrentBmp(i).Checked = False
        Next
        Me.pnlVIEWBOARD.Refresh()
    End Sub

End Class
