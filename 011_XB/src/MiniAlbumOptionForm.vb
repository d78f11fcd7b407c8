' Edits a UserOptionInfo handed in by the caller. Form_Load copies its flags, option codes,
' paddings and colours into the dialog's controls, and cmdOK_Click copies the controls back into
' the held option before closing with OK; Cancel closes without writing anything. UserOption must
' be set before the form loads, because Form_Load reads it at once. Colours are stored as
' six-digit hex strings: GetColor turns them into label colours on load, and OK rebuilds them from
' each label's R, G and B. The CheckedChanged handlers enable or disable dependent controls, and
' Form_Load calls them directly so the enabled state matches the loaded values.
Imports csCore
Imports csView
Imports csView.Core

Public Class MiniAlbumOptionForm

    ''' <summary>
    ''' Bitmap list that is only handed on to the PicturePicker opened for the background image
    ''' choice.
    ''' </summary>
    Private c_CurrentBmp As List(Of BitmapInfo)
    Public Property CurrentBmp() As List(Of BitmapInfo)
        Get
            Return c_CurrentBmp
        End Get
        Set(ByVal value As List(Of BitmapInfo))
            c_CurrentBmp = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for the edited options. Form_Load reads it through the property, while
    ''' cmdOK_Click writes to the field directly.
    ''' </summary>
    Private c_UserOption As UserOptionInfo
    Public Property UserOption() As UserOptionInfo
        Get
            Return c_UserOption
        End Get
        Set(ByVal value As UserOptionInfo)
            c_UserOption = value
        End Set
    End Property

    ''' <summary>
    ''' Loads every control from UserOption in tab order, General first and then Design. Each
    ''' group's enable handler runs after its values are set.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '■■■ 全般 ■■■

        If UserOption.Use = True Then
            chkUSE.Checked = True
        Else
            chkUSE.Checked = False
        End If
        ' Setting Checked to the value a box already has raises no CheckedChanged, so the handler
        ' is called directly to bring tabOPTION in line. The handlers ignore sender and e, so
        ' passing Nothing is harmless.
        Call chkUSE_CheckedChanged(Nothing, Nothing)

        If UserOption.UserSort = True Then
            chkUSERSORT.Checked = True
        Else
            chkUSERSORT.Checked = False
        End If

        If UserOption.HiddenFileDisp = True Then
            chkHIDDENDISP.Checked = True
        Else
            chkHIDDENDISP.Checked = False
        End If

        '■■■ デザイン ■■■

        If UserOption.UserViewBoard = True Then
            chkUSERVIEWBOARD.Checked = True
        Else
            chkUSERVIEWBOARD.Checked = False
        End If
        Call chkUSERVIEWBOARD_CheckedChanged(Nothing, Nothing)


        '背景オプション
        Select Case UserOption.ViewBoardOption
            ' A ViewBoardOption other than "1" or "3" checks neither button here, so the
            ' designer's default selection stays in place.
            Case "1" : rdoVIEWBACKOPT_1.Checked = True
            Case "3" : rdoVIEWBACKOPT_3.Checked = True
        End Select
        Call rdoVIEWBACKOPT_CheckedChanged(Nothing, Nothing)

        Dim BackColor1 As String = UserOption.ViewBoardOption1BackColor
        ' An empty stored colour skips GetColor and leaves the label's designer colour, which OK
        ' will then save as hex.
        If Len(BackColor1) <> 0 Then
            lblVIEWBACKOPT1_1.BackColor = GetColor(BackColor1)
        End If
        txtVIEWBACKOPT3_1.Text = UserOption.ViewBoardOption3FilePath

        ' The overall padding is set first because its ValueChanged handler copies it into the
        ' four side boxes. The side values assigned afterwards then replace that copy.
        ' NumericUpDown throws if a stored value lies outside its Minimum to Maximum range.
        nudVIEWPADDING.Value = UserOption.ViewBoardPadding
        nudVIEWPADDING_1.Value = UserOption.ViewBoardPaddingTop
        nudVIEWPADDING_2.Value = UserOption.ViewBoardPaddingBottom
        nudVIEWPADDING_3.Value = UserOption.ViewBoardPaddingLeft
        nudVIEWPADDING_4.Value = UserOption.ViewBoardPaddingRight

        If UserOption.UserPCL = True Then
            chkUSERPCL.Checked = True
        Else
            chkUSERPCL.Checked = False
        End If

        '画像の表示タイミング
        Select Case UserOption.PCLViewBoardDispTimingOption
            ' Unknown or empty timing codes fall back to "item", the same choice OK writes when no
            ' button is checked.
            Case "item" : rdoPCLVIEWDISPTIMINGOPTION_1.Checked = True
            Case "full" : rdoPCLVIEWDISPTIMINGOPTION_2.Checked = True
            Case Else : rdoPCLVIEWDISPTIMINGOPTION_1.Checked = True
        End Select

        '画像のソース
        Select Case UserOption.PCLViewBoardImageSourceOption
            ' Unknown source codes fall back to the thumbnail button.
            Case "thumbnail" : rdoPCLVIEWIMAGESOURCEOPTION_1.Checked = True
            Case "original" : rdoPCLVIEWIMAGESOURCEOPTION_2.Checked = True
            Case Else : rdoPCLVIEWIMAGESOURCEOPTION_1.Checked = True
        End Select

        '描画サイズ
        nudPCLSIZE.Value = UserOption.PCLSize

        'パディング
        nudPCLPADDING.Value = UserOption.PCLPadding

        'マージン
        nudPCLMARGIN.Value = UserOption.PCLMargin

        '背景色
        Select Case UserOption.PCLBackColorOption
            Case "1" : rdoPCLBACKCLR_1.Checked = True
            Case "2" : rdoPCLBACKCLR_2.Checked = True
            Case Else : rdoPCLBACKCLR_1.Checked = True
        End Select

        Dim BackColor As String = UserOption.PCLBackColorOption2BackColor
        If Len(BackColor) <> 0 Then
            lblPCLBACKCLR_2.BackColor = GetColor(BackColor)
        End If

        If UserOption.PCLBackColorOption2Opacity = True Then
            chkPCLBACKCLR_2.Checked = True
        Else
            chkPCLBACKCLR_2.Checked = False
        End If
        ' A TrackBar throws if the stored opacity lies outside its Minimum to Maximum range.
        tckPCLBACKCLR_2.Value = UserOption.PCLBackColorOption2OpacityValue
        ' Runs after the colour, checkbox and slider are filled so that their Enabled state
        ' follows the loaded radio choice.
        Call rdoPCLBACKCLR_CheckedChanged(Nothing, Nothing)

        Select Case UserOption.PCLBorderColorOption
            Case "1" : rdoPCLBORDERCLR_1.Checked = True
            Case "2" : rdoPCLBORDERCLR_2.Checked = True
            Case Else : rdoPCLBORDERCLR_1.Checked = True
        End Select

        ' The same local variable is reused for each colour string, and each one is tested for
        ' emptiness before GetColor is called.
        BackColor = UserOption.PCLBorderColorOption2BackColor
        If Len(BackColor) <> 0 Then
            lblPCLBORDERCLR_2.BackColor = GetColor(BackColor)
        End If
        Call rdoPCLBORDERCLR_CheckedChanged(Nothing, Nothing)

        Select Case UserOption.PCLSelectBackColorOption
            Case "1" : rdoPCLSELECTCLR_1.Checked = True
            Case "2" : rdoPCLSELECTCLR_2.Checked = True
            Case Else : rdoPCLSELECTCLR_1.Checked = True
        End Select

        BackColor = UserOption.PCLSelectBackColorOption2BackColor
        If Len(BackColor) <> 0 Then
            lblPCLSELECTCLR_2.BackColor = GetColor(BackColor)
        End If
        Call rdoPCLSELECTCLR_CheckedChanged(Nothing, Nothing)

        Select Case UserOption.PCLHighLightColorOption
            Case "1" : rdoPCLHIGHLIGHTCLR_1.Checked = True
            Case "2" : rdoPCLHIGHLIGHTCLR_2.Checked = True
            Case Else : rdoPCLHIGHLIGHTCLR_1.Checked = True
        End Select

        BackColor = UserOption.PCLHighLightColorOption2Color
        If Len(BackColor) <> 0 Then
            lblPCLHIGHLIGHTCLR_2.BackColor = GetColor(BackColor)
        End If
        Call rdoPCLHIGHLIGHTCLR_CheckedChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Writes every control back into c_UserOption, then closes with OK. Only fields that have a
    ''' control are changed.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        '■■■ 全般 ■■■

        If chkUSE.Checked = True Then
            c_UserOption.Use = True
        Else
            c_UserOption.Use = False
        End If
        If chkUSERSORT.Checked = True Then
            c_UserOption.UserSort = True
        Else
            c_UserOption.UserSort = False
        End If


        If chkHIDDENDISP.Checked = True Then
            c_UserOption.HiddenFileDisp = True
        Else
            c_UserOption.HiddenFileDisp = False
        End If

        '■■■ デザイン ■■■

        'ビューボード
        If chkUSERVIEWBOARD.Checked = True Then
            c_UserOption.UserViewBoard = True
        Else
            c_UserOption.UserViewBoard = False
        End If

        '背景オプション

        Select Case True
            ' Select Case True takes the first checked button. If neither is checked,
            ' ViewBoardOption keeps its old value.
            Case rdoVIEWBACKOPT_1.Checked : c_UserOption.ViewBoardOption = "1"
            Case rdoVIEWBACKOPT_3.Checked : c_UserOption.ViewBoardOption = "3"
        End Select

        ' Each channel is padded to two hex digits and alpha is dropped. For example, R=10, G=255
        ' and B=0 give "0A", "FF" and "00", which makes "0AFF00".
        c_UserOption.ViewBoardOption1BackColor = _
        Strings.Right("00" & Hex(lblVIEWBACKOPT1_1.BackColor.R), 2) & _
        Strings.Right("00" & Hex(lblVIEWBACKOPT1_1.BackColor.G), 2) & _
        Strings.Right("00" & Hex(lblVIEWBACKOPT1_1.BackColor.B), 2)

        ' A path under the application folder is stored relative to it. For example,
        ' "<StartupPath>\img\bg.jpg" becomes "img\bg.jpg". Replace removes every occurrence of
        ' that prefix, and InStr matches case-sensitively by default.
        If InStr(txtVIEWBACKOPT3_1.Text, Application.StartupPath & IO.Path.DirectorySeparatorChar) > 0 Then
            c_UserOption.ViewBoardOption3FilePath = Replace(txtVIEWBACKOPT3_1.Text, Application.StartupPath & IO.Path.DirectorySeparatorChar, "")
        Else
            c_UserOption.ViewBoardOption3FilePath = txtVIEWBACKOPT3_1.Text
        End If

        ' NumericUpDown.Value is a Decimal and is converted to each padding property's type on
        ' assignment.
        c_UserOption.ViewBoardPadding = nudVIEWPADDING.Value
        c_UserOption.ViewBoardPaddingTop = nudVIEWPADDING_1.Value
        c_UserOption.ViewBoardPaddingBottom = nudVIEWPADDING_2.Value
        c_UserOption.ViewBoardPaddingLeft = nudVIEWPADDING_3.Value
        c_UserOption.ViewBoardPaddingRight = nudVIEWPADDING_4.Value

        'ピクチャーコンポーネント
        If chkUSERPCL.Checked = True Then
            c_UserOption.UserPCL = True
        Else
            c_UserOption.UserPCL = False
        End If

        '画像の表示タイミング
        Select Case True
            ' Case Else keeps the stored timing at "item" even if no button is checked.
            Case rdoPCLVIEWDISPTIMINGOPTION_1.Checked : c_UserOption.PCLViewBoardDispTimingOption = "item"
            Case rdoPCLVIEWDISPTIMINGOPTION_2.Checked : c_UserOption.PCLViewBoardDispTimingOption = "full"
            Case Else : c_UserOption.PCLViewBoardDispTimingOption = "item"
        End Select

        '画像のソース
        Select Case True
            ' Unlike the timing choice, this has no Case Else, so with neither button checked the
            ' stored source is left unchanged.
            Case rdoPCLVIEWIMAGESOURCEOPTION_1.Checked : c_UserOption.PCLViewBoardImageSourceOption = "thumbnail"
            Case rdoPCLVIEWIMAGESOURCEOPTION_2.Checked : c_UserOption.PCLViewBoardImageSourceOption = "original"
        End Select

        '描画サイズ
        c_UserOption.PCLSize = nudPCLSIZE.Value

        'パディング
        c_UserOption.PCLPadding = nudPCLPADDING.Value
        ' The dialog has only one picture padding box, so its value is copied to all four sides as
        ' well as to PCLPadding.
        c_UserOption.PCLPaddingTop = nudPCLPADDING.Value
        c_UserOption.PCLPaddingBottom = nudPCLPADDING.Value
        c_UserOption.PCLPaddingLeft = nudPCLPADDING.Value
        c_UserOption.PCLPaddingRight = nudPCLPADDING.Value


        'マージン
        c_UserOption.PCLMargin = nudPCLMARGIN.Value
        '背景色
        If rdoPCLBACKCLR_1.Checked = True Then
            ' Any state other than button 1 being checked is saved as "2", including neither
            ' button checked.
            c_UserOption.PCLBackColorOption = "1"
        Else
            c_UserOption.PCLBackColorOption = "2"
        End If

        c_UserOption.PCLBackColorOption2BackColor = _
        Strings.Right("00" & Hex(lblPCLBACKCLR_2.BackColor.R), 2) & _
        Strings.Right("00" & Hex(lblPCLBACKCLR_2.BackColor.G), 2) & _
        Strings.Right("00" & Hex(lblPCLBACKCLR_2.BackColor.B), 2)

        If chkPCLBACKCLR_2.Checked = True Then
            c_UserOption.PCLBackColorOption2Opacity = True
        Else
            c_UserOption.PCLBackColorOption2Opacity = False
        End If

        ' The opacity value is saved even when the opacity checkbox is off.
        c_UserOption.PCLBackColorOption2OpacityValue = tckPCLBACKCLR_2.Value

        '枠線色
        If rdoPCLBORDERCLR_1.Checked = True Then
            ' Like the background choice, this is saved as "1" only when button 1 is checked and
            ' as "2" otherwise.
            c_UserOption.PCLBorderColorOption = "1"
        Else
            c_UserOption.PCLBorderColorOption = "2"
        End If

        c_UserOption.PCLBorderColorOption2BackColor = _
        Strings.Right("00" & Hex(lblPCLBORDERCLR_2.BackColor.R), 2) & _
        Strings.Right("00" & Hex(lblPCLBORDERCLR_2.BackColor.G), 2) & _
        Strings.Right("00" & Hex(lblPCLBORDERCLR_2.BackColor.B), 2)

        '選択色
        If rdoPCLSELECTCLR_1.Checked = True Then
            c_UserOption.PCLSelectBackColorOption = "1"
        Else
            c_UserOption.PCLSelectBackColorOption = "2"
        End If
        c_UserOption.PCLSelectBackColorOption2BackColor = _
        Strings.Right("00" & Hex(lblPCLSELECTCLR_2.BackColor.R), 2) & _
        Strings.Right("00" & Hex(lblPCLSELECTCLR_2.BackColor.G), 2) & _
        Strings.Right("00" & Hex(lblPCLSELECTCLR_2.BackColor.B), 2)


        'ハイライト色
        If rdoPCLHIGHLIGHTCLR_1.Checked = True Then
            c_UserOption.PCLHighLightColorOption = "1"
        Else
            c_UserOption.PCLHighLightColorOption = "2"
        End If
        c_UserOption.PCLHighLightColorOption2Color = _
        Strings.Right("00" & Hex(lblPCLHIGHLIGHTCLR_2.BackColor.R), 2) & _
        Strings.Right("00" & Hex(lblPCLHIGHLIGHTCLR_2.BackColor.G), 2) & _
        Strings.Right("00" & Hex(lblPCLHIGHLIGHTCLR_2.BackColor.B), 2)

        ' Setting DialogResult makes a ShowDialog caller receive OK. The caller then reads the
        ' updated UserOption.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click

        ' Nothing is written back, so the held UserOption keeps the values it had before the
        ' dialog opened.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    '背景オプション
    Private Sub lblVIEWBACKOPT1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVIEWBACKOPT1_1.Click
        ' The dialog opens on the label's current colour, and the label changes only on OK. The
        ' label itself holds the pending colour until cmdOK_Click saves it.
        Dim Dlg As New ColorDialog
        Dlg.Color = lblVIEWBACKOPT1_1.BackColor
        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblVIEWBACKOPT1_1.BackColor = Dlg.Color
        End If
    End Sub

    '背景オプション
    Private Sub cmdVIEWBACKOPT3_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVIEWBACKOPT3_1.Click
        ' The picker gets the same bitmap list so it can offer those images. Only an OK result
        ' changes the path box.
        Dim Frm As New PicturePicker
        Frm.CurrentBmp = CurrentBmp
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtVIEWBACKOPT3_1.Text = Frm.SelectedFilePath
        End If
        ' Forms shown with ShowDialog are not disposed when they close, so the picker is disposed
        ' here once its result has been read.
        Frm.Dispose()
    End Sub

    '表示領域(指定)の同期
    Private Sub nudVIEWPADDING_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVIEWPADDING.ValueChanged
        ' Editing the overall padding overwrites all four sides. The sides can still be changed
        ' separately afterwards.
        nudVIEWPADDING_1.Value = nudVIEWPADDING.Value
        nudVIEWPADDING_2.Value = nudVIEWPADDING.Value
        nudVIEWPADDING_3.Value = nudVIEWPADDING.Value
        nudVIEWPADDING_4.Value = nudVIEWPADDING.Value
    End Sub

    '背景オプション
    Private Sub rdoVIEWBACKOPT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoVIEWBACKOPT_1.CheckedChanged, rdoVIEWBACKOPT_3.CheckedChanged
        ' Only options 1 and 3 have buttons. If neither is checked, every flag stays False and the
        ' colour label, path box and browse button are all disabled.
        Dim IsOpt1 As Boolean, _
            IsOpt2 As Boolean, _
            IsOpt3 As Boolean, _
            IsOpt4 As Boolean
        Select Case True
            Case rdoVIEWBACKOPT_1.Checked
                IsOpt1 = True
                IsOpt2 = False
                IsOpt3 = False
                IsOpt4 = False
            Case rdoVIEWBACKOPT_3.Checked
                IsOpt1 = False
                IsOpt2 = False
                IsOpt3 = True
                IsOpt4 = False
        End Select
        ' The colour label stays clickable only for option 1, and the path box and browse button
        ' only for option 3.
        lblVIEWBACKOPT1_1.Enabled = IsOpt1
        txtVIEWBACKOPT3_1.Enabled = IsOpt3
        cmdVIEWBACKOPT3_1.Enabled = IsOpt3
    End Sub

    '背景色
    Private Sub rdoPCLBACKCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLBACKCLR_1.CheckedChanged, rdoPCLBACKCLR_2.CheckedChanged
        ' The colour label, opacity checkbox and slider are enabled only while button 2 is
        ' checked. They are disabled otherwise, including when neither button is checked.
        Dim IsOpt2 As Boolean
        Select Case True
            Case rdoPCLBACKCLR_1.Checked
                IsOpt2 = False
            Case rdoPCLBACKCLR_2.Checked
                IsOpt2 = True
        End Select
        lblPCLBACKCLR_2.Enabled = IsOpt2
        chkPCLBACKCLR_2.Enabled = IsOpt2
        tckPCLBACKCLR_2.Enabled = IsOpt2
    End Sub

    Private Sub lblPCLBACKCLR_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPCLBACKCLR_2.Click
        Dim Dlg As New ColorDialog
        Dlg.Color = lblPCLBACKCLR_2.BackColor
        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblPCLBACKCLR_2.BackColor = Dlg.Color
        End If
    End Sub

    '枠色
    Private Sub rdoPCLBORDERCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLBORDERCLR_1.CheckedChanged, rdoPCLBORDERCLR_2.CheckedChanged
        ' The custom border colour label can be clicked only while button 2 is checked.
        Dim IsOpt2 As Boolean
        Select Case True
            Case rdoPCLBORDERCLR_1.Checked
                IsOpt2 = False
            Case rdoPCLBORDERCLR_2.Checked
                IsOpt2 = True
        End Select
        lblPCLBORDERCLR_2.Enabled = IsOpt2
    End Sub

    Private Sub lblPCLBORDERCLR_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPCLBORDERCLR_2.Click
        Dim Dlg As New ColorDialog
        Dlg.Color = lblPCLBORDERCLR_2.BackColor
        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblPCLBORDERCLR_2.BackColor = Dlg.Color
        End If
    End Sub

    '選択色
    Private Sub rdoPCLSELECTCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLSELECTCLR_1.CheckedChanged, rdoPCLSELECTCLR_2.CheckedChanged
        ' The custom selection colour label can be clicked only while button 2 is checked.
        Dim IsOpt2 As Boolean
        Select Case True
            Case rdoPCLSELECTCLR_1.Checked
                IsOpt2 = False
            Case rdoPCLSELECTCLR_2.Checked
                IsOpt2 = True
        End Select
        lblPCLSELECTCLR_2.Enabled = IsOpt2
    End Sub

    Private Sub lblPCLSELECTCLR_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPCLSELECTCLR_2.Click
        Dim Dlg As New ColorDialog
        Dlg.Color = lblPCLSELECTCLR_2.BackColor
        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblPCLSELECTCLR_2.BackColor = Dlg.Color
        End If
    End Sub

    'ハイライト色
    Private Sub rdoPCLHIGHLIGHTCLR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPCLHIGHLIGHTCLR_1.CheckedChanged, rdoPCLHIGHLIGHTCLR_2.CheckedChanged
    End Sub

    Private Sub lblPCLHIGHLIGHTCLR_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPCLHIGHLIGHTCLR_2.Click
        Dim Dlg As New ColorDialog
        Dlg.Color = lblPCLHIGHLIGHTCLR_2.BackColor
        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblPCLHIGHLIGHTCLR_2.BackColor = Dlg.Color
        End If
    End Sub

    '並び順のサブアイテムをダブルクリックで降順/昇順の切り替え
    Private Sub lsvSORT_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvSORT.MouseDoubleClick
        ' Double-clicking empty space can leave nothing selected, so the handler exits. Otherwise
        ' it works only on the first selected row.
        If lsvSORT.SelectedItems.Count = 0 Then Exit Sub
        With lsvSORT.SelectedItems(0)
            ' This toggles the second column between the ascending and descending labels. Any
            ' other text becomes ascending, and the row must have at least two subitems.
            If .SubItems(1).Text = "昇順" Then
                .SubItems(1).Text = "降順"
            Else
                .SubItems(1).Text = "昇順"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Disabling tabOPTION also disables every control on its pages, so when the master switch is
    ''' off no option can be edited.
    ''' </summary>
    Private Sub chkUSE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUSE.CheckedChanged
        If chkUSE.Checked = True Then
            tabOPTION.Enabled = True
        Else
            tabOPTION.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' When the view board is off, the background group and all five padding boxes are disabled.
    ''' The values stay in the controls and are still saved by OK.
    ''' </summary>
    Private Sub chkUSERVIEWBOARD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUSERVIEWBOARD.CheckedChanged
        Dim b As Boolean
        If chkUSERVIEWBOARD.Checked = True Then
            b = True
        Else
            b = False
        End If
        grpVIEWBACKOPT.Enabled = b
        nudVIEWPADDING.Enabled = b
        nudVIEWPADDING_1.Enabled = b
        nudVIEWPADDING_2.Enabled = b
        nudVIEWPADDING_3.Enabled = b
        nudVIEWPADDING_4.Enabled = b
    End Sub

End Class
