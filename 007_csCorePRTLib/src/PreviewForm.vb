Imports System.Drawing.Printing

''' <summary>
''' Print preview of the pictures XB shows: the selected ones (all shown ones when none is
''' selected), one to a page, fitted inside the margins. Margins are set through
''' MarginSettingForm and printing goes through a PrintDocument.
''' </summary>
Public Class PreviewForm

#Region "プロパティー"

    ''' <summary>
    ''' Backing field for the pictures offered to the preview. InitForm loops over it on Load, so it
    ''' must be set before the form is shown.
    ''' </summary>
    Private c_ContainerBmp() As csCore.BitmapInfo

    Public Property ContainerBmp() As csCore.BitmapInfo()
        Get
            Return c_ContainerBmp
        End Get
        Set(ByVal value As csCore.BitmapInfo())
            c_ContainerBmp = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for the selection count. Zero makes InitForm take every picture in
    ''' ContainerBmp, and any other value takes only the checked ones.
    ''' </summary>
    Private c_SelectedItemCount As Integer

    Public Property SelectedItemCount() As Integer
        Get
            Return c_SelectedItemCount
        End Get
        Set(ByVal value As Integer)
            c_SelectedItemCount = value
        End Set
    End Property

#End Region

    ' 余白（ミリ）
    Friend MarginTop As Integer = 10
    ''' <summary>
    ''' Margins are kept in millimetres. DrawPage converts them to hundredths of an inch through
    ''' ToHundredthsInch on every call.
    ''' </summary>
    Friend MarginLeft As Integer = 10
    Friend MarginRight As Integer = 10
    Friend MarginBottom As Integer = 10

    ' プレビューの用紙（A4、1/100 インチ）
    Friend SheetSize As New Size(827, 1169)

    ' 印刷する画像のパス（1ページに1枚）
    Friend Pages As List(Of String)
    ''' <summary>
    ''' The preview page and the print page are counted separately, so printing never moves the page
    ''' shown on screen.
    ''' </summary>
    Private PageIndex As Integer
    Private PrintIndex As Integer
    ''' <summary>
    ''' WithEvents lets Document_PrintPage handle the PrintPage events raised while Document.Print
    ''' runs.
    ''' </summary>
    Private WithEvents Document As New PrintDocument

    Private Sub InitForm()
        Pages = New List(Of String)
        For Each mImage As csCore.BitmapInfo In ContainerBmp
            If SelectedItemCount = 0 OrElse mImage.Checked = True Then
                ' The path is the folder and file name joined with "/", and DrawPage later loads
                ' it with Image.FromFile.
                Pages.Add(mImage.FileInfo.FolderPath & "/" & mImage.FileInfo.FileName)
            End If
        Next
        PageIndex = 0
        Call ShowPage()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub

    ''' <summary>
    ''' With no pages the label reads "1 / 0" and Previous, Next and Print are all disabled.
    ''' Invalidate makes pnlPREVIEW_Paint draw the page at the current index.
    ''' </summary>
    Private Sub ShowPage()
        Me.lblPAGE.Text = (PageIndex + 1) & " / " & Pages.Count
        Me.cmdPREV.Enabled = PageIndex > 0
        Me.cmdNEXT.Enabled = PageIndex < Pages.Count - 1
        Me.cmdPRINT.Enabled = Pages.Count > 0
        Me.pnlPREVIEW.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws page index (the picture Pages(index)) on page, fitted inside the margins and centred,
    ''' and returns where the picture went. Used by the preview and by printing.
    ''' </summary>
    Friend Function DrawPage(ByVal g As Graphics, ByVal page As Rectangle, ByVal index As Integer) As Rectangle
        ' Each margin is moved inward from the page edge. With the 827x1169 sheet and 10 mm
        ' margins (39 units each), the area runs from 39 to 788 across and from 39 to 1130 down,
        ' so it is 749x1091.
        Dim area As Rectangle = Rectangle.FromLTRB(page.Left + ToHundredthsInch(MarginLeft), page.Top + ToHundredthsInch(MarginTop),
                                                   page.Right - ToHundredthsInch(MarginRight), page.Bottom - ToHundredthsInch(MarginBottom))
        Using img As Image = Image.FromFile(Pages(index))
            ' The smaller ratio makes the picture fit both ways while keeping its shape. For a
            ' 1498x1000 picture in a 749x1091 area the ratios are 0.5 and 1.091, so scale is 0.5
            ' and the picture is drawn 749x500 at (39, 334).
            Dim scale As Double = Math.Min(area.Width / img.Width, area.Height / img.Height)
            Dim w As Integer = CInt(img.Width * scale)
            Dim h As Integer = CInt(img.Height * scale)
            Dim rect As New Rectangle(area.X + (area.Width - w) \ 2, area.Y + (area.Height - h) \ 2, w, h)
            g.DrawImage(img, rect)
            Return rect
        End Using
    End Function

    Private Function ToHundredthsInch(ByVal mm As Integer) As Integer
        ' For example, 10 mm gives 10 * 100 / 25.4 = 39.37, which CInt rounds to 39.
        Return CInt(mm * 100 / 25.4)
    End Function

    ''' <summary>
    ''' Takes the margins MarginSettingForm hands back and redraws the preview.
    ''' </summary>
    Friend Sub SetMargins(ByVal frm As MarginSettingForm)
        MarginTop = frm.MarginTop
        MarginLeft = frm.MarginLeft
        MarginRight = frm.MarginRight
        MarginBottom = frm.MarginBottom
        Me.pnlPREVIEW.Invalidate()
    End Sub

    ''' <summary>
    ''' Twenty pixels are kept free, ten on each side. For a 433x600 panel the ratios are 0.499 and
    ''' 0.496, so the sheet is drawn at 0.496. A panel of 20 pixels or less gives a scale of zero or
    ''' below, and nothing is drawn.
    ''' </summary>
    Private Sub pnlPREVIEW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPREVIEW.Paint
        If IsNothing(Pages) OrElse Pages.Count = 0 Then Exit Sub
        ' 用紙をパネルに収まる大きさで中央に描く
        Dim scale As Single = CSng(Math.Min((pnlPREVIEW.Width - 20) / SheetSize.Width, (pnlPREVIEW.Height - 20) / SheetSize.Height))
        If scale <= 0 Then Exit Sub
        ' The translation is applied before the scale, so the centring offset is in panel pixels.
        ' DrawPage then works in sheet units.
        e.Graphics.TranslateTransform((pnlPREVIEW.Width - SheetSize.Width * scale) / 2, (pnlPREVIEW.Height - SheetSize.Height * scale) / 2)
        e.Graphics.ScaleTransform(scale, scale)
        Dim paper As New Rectangle(Point.Empty, SheetSize)
        e.Graphics.FillRectangle(Brushes.White, paper)
        Call DrawPage(e.Graphics, paper, PageIndex)
    End Sub

    Private Sub pnlPREVIEW_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPREVIEW.Resize
        Me.pnlPREVIEW.Invalidate()
    End Sub

    Private Sub cmdPREV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPREV.Click
        ' ShowPage disables this button on the first page, so PageIndex cannot go below zero.
        PageIndex -= 1
        Call ShowPage()
    End Sub

    Private Sub cmdNEXT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNEXT.Click
        PageIndex += 1
        Call ShowPage()
    End Sub

    Private Sub cmdMARGIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMARGIN.Click
        Using frm As New MarginSettingForm
            frm.MarginTop = MarginTop
            frm.MarginLeft = MarginLeft
            frm.MarginRight = MarginRight
            frm.MarginBottom = MarginBottom
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call SetMargins(frm)
            End If
        End Using
    End Sub

    Private Sub cmdPRINT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPRINT.Click
        Try
            Using dlg As New PrintDialog
                dlg.Document = Document
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' PrintIndex is reset before each print, so a second print also starts from
                    ' the first picture.
                    PrintIndex = 0
                    Document.Print()
                End If
            End Using
        Catch ex As Exception
            MsgBox("印刷でエラーが発生しました")
        End Try
    End Sub

    Private Sub Document_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles Document.PrintPage
        ' PageBounds is the whole sheet in hundredths of an inch, the same unit DrawPage uses, so
        ' the margins are measured from the paper edge.
        Call DrawPage(e.Graphics, e.PageBounds, PrintIndex)
        PrintIndex += 1
        ' HasMorePages keeps PrintPage firing until every path in Pages has been printed.
        e.HasMorePages = PrintIndex < Pages.Count
    End Sub

    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        Me.Close()
    End Sub
End Class
