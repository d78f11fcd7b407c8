' Handles the controls of the project option dialog. Colour swatch labels open a ColorDialog and
' keep the picked colour in their own BackColor, and each paired default button resets its swatch
' to a fixed colour without a dialog. Radio groups and check boxes enable just the controls that
' belong to the chosen option, and file dialogs fill path text boxes. The thumbnail section runs
' ThumbnailReBuild with the size and interpolation chosen here and then recounts the files in the
' project thumbnail folders. The filter button passes the project filter folder and the form's
' tag, extension and size lists to FilterForm.
Imports System.IO
Imports csCore
Imports csCore.Forms


Partial Public Class ProjectOptionForm
    Inherits csDialogBaseForm

    ''' <summary>
    ''' Cancel sets the dialog result to Cancel before closing, so a caller that opened the form
    ''' modally can tell that the edits are to be discarded.
    ''' </summary>
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "表示設定"

    ''' <summary>
    ''' Swatch pattern used throughout: the label's BackColor is where the choice is kept in this
    ''' file. Cancelling the dialog leaves it unchanged. This dialog is not seeded with the current
    ''' colour, so it opens on the ColorDialog default.
    ''' </summary>
    Private Sub lblFORMBACKCOLOR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFORMBACKCOLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblFORMBACKCOLOR.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Default buttons write a fixed colour straight into the swatch. This one builds it from a
    ''' hex-style string through DrawingModules.GetColor, while the others use named Color values.
    ''' </summary>
    Private Sub cmdFORMBACKCOLORDEF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFORMBACKCOLORDEF.Click
        lblFORMBACKCOLOR.BackColor = DrawingModules.GetColor("D4D0C8")
    End Sub

    Private Sub lblFORMFORECOLOR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFORMFORECOLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblFORMFORECOLOR.BackColor = cd.Color
        End If
    End Sub

    Private Sub cmdFORMFORECOLORDEF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFORMFORECOLORDEF.Click
        lblFORMFORECOLOR.BackColor = Color.Black
    End Sub

    Private Sub lblTAB_BACKCOLOR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTAB_BACKCOLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblTAB_BACKCOLOR.BackColor = cd.Color
        End If
    End Sub

    Private Sub cmdTAB_BACKCOLOR_DEF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTAB_BACKCOLOR_DEF.Click
        lblTAB_BACKCOLOR.BackColor = Color.Gray
    End Sub

    Private Sub lblTAB_FORECOLOR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTAB_FORECOLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblTAB_FORECOLOR.BackColor = cd.Color
        End If
    End Sub

    Private Sub cmdTAB_FORECOLOR_DEF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTAB_FORECOLOR_DEF.Click
        lblTAB_FORECOLOR.BackColor = Color.Red
    End Sub

    Private Sub lblTHUMBNAIL_TEXT_FORECOLOR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTHUMBNAIL_TEXT_FORECOLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblTHUMBNAIL_TEXT_FORECOLOR.BackColor = cd.Color
        End If
    End Sub

    Private Sub cmdTHUMBNAIL_TEXT_FORECOLOR_DEF_Click(sender As Object, e As EventArgs) Handles cmdTHUMBNAIL_TEXT_FORECOLOR_DEF.Click
        lblTHUMBNAIL_TEXT_FORECOLOR.BackColor = Color.White
    End Sub

    Private Sub lblTHUMBNAIL_TEXT_BACKCOLOR_Click(sender As Object, e As EventArgs) Handles lblTHUMBNAIL_TEXT_BACKCOLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblTHUMBNAIL_TEXT_BACKCOLOR.BackColor = cd.Color
        End If
    End Sub

    Private Sub cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF_Click(sender As Object, e As EventArgs) Handles cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF.Click
        lblTHUMBNAIL_TEXT_BACKCOLOR.BackColor = Color.Black
    End Sub

    Private Sub lblTARGET_BORDER_COLOR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTARGET_BORDER_COLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblTARGET_BORDER_COLOR.BackColor = cd.Color
        End If
    End Sub

    Private Sub cmdTARGET_BORDER_COLOR_DEF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTARGET_BORDER_COLOR_DEF.Click
        lblTARGET_BORDER_COLOR.BackColor = Color.LightBlue
    End Sub

    ''' <summary>
    ''' Unlike the swatches above, this dialog is seeded with the swatch's current colour before it
    ''' opens. A cancelled pick therefore changes nothing, and an accepted pick starts from the
    ''' existing value.
    ''' </summary>
    Private Sub lblVIEWBACKOPT1_1_Click(sender As Object, e As EventArgs) Handles lblVIEWBACKOPT1_1.Click
        Dim cd As New ColorDialog
        cd.Color = lblVIEWBACKOPT1_1.BackColor
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblVIEWBACKOPT1_1.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Picks a background image path. The filter offers only common raster extensions, and the full
    ''' path goes into the text box, which the review-pane radio handler enables together with this
    ''' button.
    ''' </summary>
    Private Sub cmdVIEWBACKOPT3_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVIEWBACKOPT3_1.Click
        Dim dlg As OpenFileDialog = New OpenFileDialog()

        dlg.Filter = "画像ファイル|*.jpg;*.jpe;*.jpeg;*.png;*.bmp;*.gif"
        If (dlg.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtVIEWBACKOPT3_1.Text = dlg.FileName
        End If
    End Sub

    ''' <summary>
    ''' Typing one overall padding copies the same value into the four side values. Each side
    ''' control must accept the master's range, because NumericUpDown.Value rejects values outside
    ''' its Minimum..Maximum. Editing a side later does not feed back into the master.
    ''' </summary>
    Private Sub nudVIEWPADDING_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVIEWPADDING.ValueChanged
        nudVIEWPADDING_1.Value = nudVIEWPADDING.Value
        nudVIEWPADDING_2.Value = nudVIEWPADDING.Value
        nudVIEWPADDING_3.Value = nudVIEWPADDING.Value
        nudVIEWPADDING_4.Value = nudVIEWPADDING.Value
    End Sub

#End Region

#Region "表示サムネイル選択"

#Region "レビューペインサムネイル設定"

    ''' <summary>
    ''' Select Case True takes the first checked radio. Option 1 enables only the colour swatch, and
    ''' option 3 enables only the image path box and its browse button. If neither is checked, all
    ''' the flags keep their default False and all three controls are disabled.
    ''' </summary>
    Private Sub rdoVIEWBACKOPT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoVIEWBACKOPT_1.CheckedChanged, rdoVIEWBACKOPT_3.CheckedChanged
        Dim opt1_1 As Boolean
        Dim opt1_2 As Boolean
        Dim opt3_1 As Boolean
        Dim opt3_2 As Boolean
        Select Case True
            Case rdoVIEWBACKOPT_1.Checked
                opt1_1 = True
                opt1_2 = False
                opt3_1 = False
                opt3_2 = False
            Case rdoVIEWBACKOPT_3.Checked
                opt1_1 = False
                opt1_2 = False
                opt3_1 = True
                opt3_2 = False
        End Select
        lblVIEWBACKOPT1_1.Enabled = opt1_1
        txtVIEWBACKOPT3_1.Enabled = opt3_1
        cmdVIEWBACKOPT3_1.Enabled = opt3_1
    End Sub

#End Region

#Region "フォルダリストサムネイル設定"

    ''' <summary>
    ''' Each two-radio group below follows the same rule: option 1 disables the custom controls and
    ''' option 2 enables them. Here option 2 also unlocks the check box and trackbar beside the
    ''' colour swatch.
    ''' </summary>
    Private Sub rdoPCLBACKCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLBACKCLR_1.CheckedChanged, rdoPCLBACKCLR_2.CheckedChanged
        Dim opt2_1 As Boolean
        Select Case True
            Case rdoPCLBACKCLR_1.Checked
                opt2_1 = False
            Case rdoPCLBACKCLR_2.Checked
                opt2_1 = True
        End Select
        lblPCLBACKCLR_2.Enabled = opt2_1
        chkPCLBACKCLR_2.Enabled = opt2_1
        tckPCLBACKCLR_2.Enabled = opt2_1
    End Sub

    ''' <summary>
    ''' Folder-list swatches seed the dialog with the current colour, so reopening it starts from
    ''' the stored choice.
    ''' </summary>
    Private Sub lblPCLBACKCLR_2_Click(sender As Object, e As EventArgs) Handles lblPCLBACKCLR_2.Click
        Dim cd As New ColorDialog
        cd.Color = lblPCLBACKCLR_2.BackColor
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblPCLBACKCLR_2.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Border colour group: only the option 2 swatch depends on this choice.
    ''' </summary>
    Private Sub rdoPCLBORDERCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLBORDERCLR_1.CheckedChanged, rdoPCLBORDERCLR_2.CheckedChanged
        Dim opt2_1 As Boolean
        Select Case True
            Case rdoPCLBORDERCLR_1.Checked
                opt2_1 = False
            Case rdoPCLBORDERCLR_2.Checked
                opt2_1 = True
        End Select
        lblPCLBORDERCLR_2.Enabled = opt2_1
    End Sub

    Private Sub lblPCLBORDERCLR_2_Click(sender As Object, e As EventArgs) Handles lblPCLBORDERCLR_2.Click
        Dim cd As New ColorDialog
        cd.Color = lblPCLBORDERCLR_2.BackColor
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblPCLBORDERCLR_2.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Selection colour group: option 2 enables its custom swatch, option 1 disables it.
    ''' </summary>
    Private Sub rdoPCLSELECTCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLSELECTCLR_1.CheckedChanged, rdoPCLSELECTCLR_2.CheckedChanged
        Dim opt2_1 As Boolean
        Select Case True
            Case rdoPCLSELECTCLR_1.Checked
                opt2_1 = False
            Case rdoPCLSELECTCLR_2.Checked
                opt2_1 = True
        End Select
        lblPCLSELECTCLR_2.Enabled = opt2_1
    End Sub

    Private Sub lblPCLSELECTCLR_2_Click(sender As Object, e As EventArgs) Handles lblPCLSELECTCLR_2.Click
        Dim cd As New ColorDialog
        cd.Color = lblPCLSELECTCLR_2.BackColor
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblPCLSELECTCLR_2.BackColor = cd.Color
        End If
    End Sub


    ''' <summary>
    ''' Highlight colour group, with the same two-state enable rule as the groups above.
    ''' </summary>
    Private Sub rdoPCLHIGHLIGHTCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLHIGHLIGHTCLR_1.CheckedChanged, rdoPCLHIGHLIGHTCLR_2.CheckedChanged
        Dim opt2_1 As Boolean
        Select Case True
            Case rdoPCLHIGHLIGHTCLR_1.Checked
                opt2_1 = False
            Case rdoPCLHIGHLIGHTCLR_2.Checked
                opt2_1 = True
        End Select
        lblPCLHIGHLIGHTCLR_2.Enabled = opt2_1
    End Sub

    Private Sub lblPCLHIGHLIGHTCLR_2_Click(sender As Object, e As EventArgs) Handles lblPCLHIGHLIGHTCLR_2.Click
        Dim cd As New ColorDialog
        cd.Color = lblPCLHIGHLIGHTCLR_2.BackColor
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblPCLHIGHLIGHTCLR_2.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Image border colour group. Both radios are wired, so switching either way updates the
    ''' swatch.
    ''' </summary>
    Private Sub rdoPCLIMAGEBORDERCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLIMAGEBORDERCLR_2.CheckedChanged, rdoPCLIMAGEBORDERCLR_1.CheckedChanged
        Dim opt2_1 As Boolean
        Select Case True
            Case rdoPCLIMAGEBORDERCLR_1.Checked
                opt2_1 = False
            Case rdoPCLIMAGEBORDERCLR_2.Checked
                opt2_1 = True
        End Select
        lblPCLIMAGEBORDERCLR_2.Enabled = opt2_1
    End Sub
    Private Sub lblPCLIMAGEBORDERCLR_2_Click(sender As Object, e As EventArgs) Handles lblPCLIMAGEBORDERCLR_2.Click
        Dim cd As New ColorDialog
        cd.Color = lblPCLIMAGEBORDERCLR_2.BackColor
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblPCLIMAGEBORDERCLR_2.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Shadow depth only matters for shadow styles 2 and 3, so those enable the depth box. Style 1
    ''' or 4 disables it. Because the cases are tested in order, the first checked radio decides.
    ''' </summary>
    Private Sub rdoPCLDRAWSHADOW_CheckedChanged(sender As Object, e As EventArgs) Handles rdoPCLDRAWSHADOW_1.CheckedChanged, rdoPCLDRAWSHADOW_2.CheckedChanged, rdoPCLDRAWSHADOW_3.CheckedChanged
        Dim opt_1 As Boolean
        Select Case True
            Case rdoPCLDRAWSHADOW_1.Checked
                opt_1 = False
            Case rdoPCLDRAWSHADOW_2.Checked, rdoPCLDRAWSHADOW_3.Checked
                opt_1 = True
            Case rdoPCLDRAWSHADOW_4.Checked
                opt_1 = False
        End Select
        nudPCLSHADOWDEPTH.Enabled = opt_1
    End Sub

#End Region

#Region "拡大表示サムネイル設定"

    ''' <summary>
    ''' Enlarged-view background follows the folder-list background rule: option 2 unlocks the
    ''' swatch, its check box and its trackbar together.
    ''' </summary>
    Private Sub rdoIMVBACKCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIMVBACKCLR_1.CheckedChanged, rdoIMVBACKCLR_2.CheckedChanged
        Dim opt2_1 As Boolean
        Select Case True
            Case rdoIMVBACKCLR_1.Checked
                opt2_1 = False
            Case rdoIMVBACKCLR_2.Checked
                opt2_1 = True
        End Select
        lblIMVBACKCLR_2.Enabled = opt2_1
        chkIMVBACKCLR_2.Enabled = opt2_1
        tckIMVBACKCLR_2.Enabled = opt2_1
    End Sub

    ''' <summary>
    ''' Seeds the dialog with the current enlarged-view background before asking for a new one.
    ''' </summary>
    Private Sub lblIMVBACKCLR_2_Click(sender As Object, e As EventArgs) Handles lblIMVBACKCLR_2.Click
        Dim cd As New ColorDialog
        cd.Color = lblIMVBACKCLR_2.BackColor
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblIMVBACKCLR_2.BackColor = cd.Color
        End If
    End Sub

#End Region

#Region "サムネイル情報取得・設定"

    ''' <summary>
    ''' Confirms before rebuilding. DefaultButton2 makes Cancel the default, so pressing Enter backs
    ''' out.
    ''' </summary>
    Private Sub cmdTHUMBNAILREBUILD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTHUMBNAILREBUILD.Click
        If MsgBox("サムネイルの情報を更新します。よろしいですか？", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        ' The rebuild dialog takes the library and thumbnail folders plus the size and scaling
        ' chosen on this form. The radio choice is mapped to a GDI+ InterpolationMode here.
        Dim w_rebuild As New ThumbnailReBuild
        w_rebuild.ProjectLibraryFolder = c_ProjectLibraryFolder
        w_rebuild.ProjectThumbFolder = c_ProjectThumbFolder
        w_rebuild.ThumbnailSize = nudTHUMBNAILSIZE.Value

        ' Options 5 and 9 both map to High. No case exists for option 8, and when nothing matches,
        ' Case Else leaves ThumbnailInterpolationMode at whatever ThumbnailReBuild already holds.
        Select Case True
            Case rdoTHUMBNAILSCALETYPE_1.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.Low
            Case rdoTHUMBNAILSCALETYPE_2.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor
            Case rdoTHUMBNAILSCALETYPE_3.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.Bicubic
            Case rdoTHUMBNAILSCALETYPE_4.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.Bilinear
            Case rdoTHUMBNAILSCALETYPE_5.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.High
            Case rdoTHUMBNAILSCALETYPE_6.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            Case rdoTHUMBNAILSCALETYPE_7.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
            Case rdoTHUMBNAILSCALETYPE_9.Checked
                w_rebuild.ThumbnailInterpolationMode = Drawing.Drawing2D.InterpolationMode.High
            Case Else

        End Select

        ' The rebuild runs modally, so this handler waits for it. The dialog is disposed before
        ' the statistics are recounted, so the labels show the files the rebuild left behind.
        w_rebuild.ShowDialog()
        w_rebuild.Dispose()

        GetThumbnailInfo()
    End Sub
    ''' <summary>
    ''' Adds up the size and count of thumbnail files. It scans each immediate subfolder of
    ''' c_ProjectThumbFolder, looking one level deep only, and skips files lying directly in the
    ''' folder. A file counts only when CheckFile(path, True) returns True. The folder must exist,
    ''' since Directory.GetDirectories throws otherwise.
    ''' </summary>
    Private Sub GetThumbnailInfo()
        Dim ThumbnailSize As Long = 0
        Dim ThumbnailSizeUnit As String = ""
        Dim ThumbnailFileCount As Integer = 0
        For Each w_dir As String In Directory.GetDirectories(c_ProjectThumbFolder)
            Dim d As New DirectoryInfo(w_dir)
            For Each f As FileInfo In d.GetFiles()
                If CheckFile(f.FullName, True) Then
                    ThumbnailSize += f.Length
                    ThumbnailFileCount += 1
                End If
            Next
        Next
        ' Dividing by 1024 twice always reports megabytes, truncated each time by Fix. For
        ' example, 5,242,880 bytes becomes 5120 and then 5, shown as "5 MB"; 1,500,000 bytes
        ' becomes 1464 and then 1. Any total under 1 MB shows "0 MB".
        ThumbnailSize = Fix(ThumbnailSize / 1024)
        ThumbnailSizeUnit = "KB"
        ThumbnailSize = Fix(ThumbnailSize / 1024)
        ThumbnailSizeUnit = "MB"
        ' "#,##0" adds thousands separators, so 12345 appears as "12,345".
        lblTHUMBNAILDISKSIZE.Text = Format(ThumbnailSize, "#,##0") & " " & ThumbnailSizeUnit
        lblTHUMBNAILFILECOUNT.Text = Format(ThumbnailFileCount, "#,##0")
    End Sub

    ''' <summary>
    ''' Lets the user refresh the size and count labels without rebuilding anything.
    ''' </summary>
    Private Sub cmdTHUMBNAILINFODISP_Click(sender As Object, e As EventArgs) Handles cmdTHUMBNAILINFODISP.Click
        GetThumbnailInfo()
    End Sub

#End Region

#Region "表示数制限"

    ''' <summary>
    ''' One check box turns all four per-view display limits on or off together. Their values stay
    ''' as they are while disabled.
    ''' </summary>
    Private Sub chkDISPFILELIMIT_CheckedChanged(sender As Object, e As EventArgs) Handles chkDISPFILELIMIT.CheckedChanged
        nudDISPFILELIMITALBUM.Enabled = chkDISPFILELIMIT.Checked
        nudDISPFILELIMITFIND.Enabled = chkDISPFILELIMIT.Checked
        nudDISPFILELIMITTAG.Enabled = chkDISPFILELIMIT.Checked
        nudDISPFILELIMITMINIALBUM.Enabled = chkDISPFILELIMIT.Checked
    End Sub

#End Region

#Region "拡張機能"

    ''' <summary>
    ''' Chooses the external viewer program. Only .exe files are offered, and cancelling keeps the
    ''' existing path text.
    ''' </summary>
    Private Sub cmdOPEN_APP_2_REF_Click(sender As Object, e As EventArgs) Handles cmdOPEN_APP_2_REF.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "実行ファイル(*.exe)|*.exe"
        If ofd.ShowDialog = DialogResult.OK Then
            txtOPEN_APP_2_PATH.Text = ofd.FileName
        End If
    End Sub

    ''' <summary>
    ''' Same picker for the external editor path, writing to its own text box.
    ''' </summary>
    Private Sub cmdEDITER_APP_2_REF_Click(sender As Object, e As EventArgs) Handles cmdEDITER_APP_2_REF.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "実行ファイル(*.exe)|*.exe"
        If ofd.ShowDialog = DialogResult.OK Then
            txtEDITER_APP_2_PATH.Text = ofd.FileName
        End If
    End Sub

#End Region

#Region "ミニスライドビュー"

    ''' <summary>
    ''' Turning the mini slide view off disables its size, interval and colour controls. Their
    ''' current values are kept, so turning it back on restores them.
    ''' </summary>
    Private Sub chkUSE_MINISLIDEVIEW_CheckedChanged(sender As Object, e As EventArgs) Handles chkUSE_MINISLIDEVIEW.CheckedChanged
        tckMINISLIDEVIEW_SIZE.Enabled = chkUSE_MINISLIDEVIEW.Checked
        tckMINISLIDEVIEW_SLIDETIME.Enabled = chkUSE_MINISLIDEVIEW.Checked
        lblMINISLIDEVIEW_BACKCOLOR.Enabled = chkUSE_MINISLIDEVIEW.Checked
        cmdMINISLIDEVIEW_BACKCOLOR_DEF.Enabled = chkUSE_MINISLIDEVIEW.Checked
    End Sub
    ''' <summary>
    ''' Echoes the size trackbar with a pixel suffix; a value of 120 reads "120px".
    ''' </summary>
    Private Sub tckMINISLIDEVIEW_SIZE_ValueChanged(sender As Object, e As EventArgs) Handles tckMINISLIDEVIEW_SIZE.ValueChanged
        lblMINISLIDEVIEW_SIZE.Text = tckMINISLIDEVIEW_SIZE.Value & "px"
    End Sub
    ''' <summary>
    ''' Echoes the slide interval with the seconds suffix; a value of 5 reads "5秒".
    ''' </summary>
    Private Sub tckMINISLIDEVIEW_SLIDETIME_ValueChanged(sender As Object, e As EventArgs) Handles tckMINISLIDEVIEW_SLIDETIME.ValueChanged
        lblMINISLIDEVIEW_SLIDETIME.Text = tckMINISLIDEVIEW_SLIDETIME.Value & "秒"
    End Sub

    ''' <summary>
    ''' This swatch's dialog is not seeded, so it opens on the ColorDialog default instead of the
    ''' current background.
    ''' </summary>
    Private Sub lblMINISLIDEVIEW_BACKCOLOR_Click(sender As Object, e As EventArgs) Handles lblMINISLIDEVIEW_BACKCOLOR.Click
        Dim cd As New ColorDialog()
        If (cd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            lblMINISLIDEVIEW_BACKCOLOR.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Restores the mini slide view background to black.
    ''' </summary>
    Private Sub cmdMINISLIDEVIEW_BACKCOLOR_DEF_Click(sender As Object, e As EventArgs) Handles cmdMINISLIDEVIEW_BACKCOLOR_DEF.Click
        lblMINISLIDEVIEW_BACKCOLOR.BackColor = Color.Black
    End Sub

#End Region

#End Region

#Region "フィルタ"
    ''' <summary>
    ''' Opens the filter editor on the project filter file inside c_ProjectFilterFolder. It passes
    ''' the form's tag, extension and size lists and an empty bitmap list, so there are no current
    ''' images to preview.
    ''' </summary>
    Private Sub cmdPROJECT_FILTER_SET_Click(sender As Object, e As EventArgs) Handles cmdPROJECT_FILTER_SET.Click
        Dim fr As New FilterForm
        Try
            fr.FilterPath = c_ProjectFilterFolder
            fr.FilterFileName = "projectfilter.xif"
            fr.TagList = TagList
            fr.ExtList = ExtList
            fr.SizeList = SizeList
            fr.CurrentBmp = New List(Of BitmapInfo)
            If (fr.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            End If
        Catch ex As Exception
            ' Any exception while setting up or showing the editor is reported in a message box
            ' instead of leaving this handler. Finally disposes the editor on both paths.
            MessageBox.Show(ex.Message)
        Finally
            fr.Dispose()
        End Try
    End Sub
#End Region

End Class
