' Fills the controls of the project options dialog from the project's configuration store when the
' form loads, reading one key at a time with ReadConfig against c_ProjectConfigPath. Each setting
' goes the same way: the stored text is matched against the literal values the code knows, and
' anything unmatched falls back to a per-key default or leaves the designer's value in place.
' Color settings are parsed with GetColor and shown as label background swatches. After several
' option groups are set, their CheckedChanged handlers are called directly so that dependent
' controls match the loaded selection. Some checkboxes keep their loaded state in Tag, and the
' license mode is checked after the editor option so it can override it.
Option Strict Off
Option Explicit On

Imports System.IO

Imports csCore
Imports csCore.DrawingModules
Imports csCore.UIModules
Imports csCore.CatalogModules
Imports csCore.PathList

Partial Public Class ProjectOptionForm
    Inherits csCore.Forms.csDialogBaseForm

    '****************************************************************************
    ' フォームロード
    '****************************************************************************
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'プロジェクトの再読込フラグ = False
        c_ProjectReload = False

        ' Both thumbnail statistics labels start blank, and nothing in this method fills them.
        lblTHUMBNAILDISKSIZE.Text = ""
        lblTHUMBNAILFILECOUNT.Text = ""

        '隠しファイルを表示するのチェック
        If ReadConfig(c_ProjectConfigPath, "Hidden File Disp") = "True" Then
            ' Only the exact text "True" checks the box; any other value ReadConfig returns,
            ' including an empty string, leaves it unchecked.
            chkHIDDENDISP.Checked = True
        Else
            chkHIDDENDISP.Checked = False
        End If

        'フォント　背景表示色
        Dim s As String

        ' The same string variable is reused for every color key, and each assignment overwrites
        ' it, so each test sees only the key just read.
        s = ReadConfig(c_ProjectConfigPath, "Form BackColor")
        ' With Option Strict Off, Len(s) converts to Boolean, so any nonzero length is True. An
        ' empty value skips GetColor and the label keeps the color it already has. Fore colors are
        ' shown the same way, by painting the label's background as a swatch rather than styling
        ' its text.
        If Len(s) Then lblFORMBACKCOLOR.BackColor = GetColor(s)

        s = ReadConfig(c_ProjectConfigPath, "Form ForeColor")
        If Len(s) Then lblFORMFORECOLOR.BackColor = GetColor(s)


        s = ReadConfig(c_ProjectConfigPath, "Tab BackColor A")
        If Len(s) Then lblTAB_BACKCOLOR.BackColor = GetColor(s)


        s = ReadConfig(c_ProjectConfigPath, "Tab ForeColor A")
        If Len(s) Then lblTAB_FORECOLOR.BackColor = GetColor(s)

        s = ReadConfig(c_ProjectConfigPath, "Thumbnail Text ForeColor")
        If Len(s) Then lblTHUMBNAIL_TEXT_FORECOLOR.BackColor = GetColor(s)

        s = ReadConfig(c_ProjectConfigPath, "Thumbnail Text BackColor")
        If Len(s) Then lblTHUMBNAIL_TEXT_BACKCOLOR.BackColor = GetColor(s)

        ' Unlike the colors above, this one has an explicit fallback: an empty value paints the
        ' swatch blue instead of keeping the designer color.
        s = ReadConfig(c_ProjectConfigPath, "View Board Target BorderColor")
        If Len(s) Then
            lblTARGET_BORDER_COLOR.BackColor = GetColor(s)
        Else
            lblTARGET_BORDER_COLOR.BackColor = Color.Blue
        End If

        ''アイコンテーマの選択項目を設定
        cobICONTHEME.Items.Clear()

        Dim dir As System.IO.DirectoryInfo
        ' Each folder directly under c_SystemThemePath becomes one theme entry.
        ' Directory.GetDirectories throws if that folder does not exist, so the theme folder must
        ' be in place before the dialog loads.
        For Each d As String In System.IO.Directory.GetDirectories(c_SystemThemePath)
            ' DirectoryInfo is used only for its Name, the last path segment, so for a folder
            ' "...\Themes\Dark" the entry added is "Dark".
            dir = New System.IO.DirectoryInfo(d)
            cobICONTHEME.Items.Add(dir.Name)
        Next

        'データをロード
        cobICONTHEME.SelectedItem = ReadConfig(c_ProjectConfigPath, "theme")

        'ビュー背景色
        Select Case ReadConfig(c_ProjectConfigPath, "View Board Option")
            ' Only "1" and "3" select a button here, and any other value leaves the designer's
            ' choice. The handler call that follows sets the enabled state of dependent controls
            ' from whichever button ends up checked.
            Case "1" : rdoVIEWBACKOPT_1.Checked = True
            Case "3" : rdoVIEWBACKOPT_3.Checked = True
        End Select
        'enabled設定
        Call rdoVIEWBACKOPT_CheckedChanged(Nothing, Nothing)

        ' Option 1's color and option 3's file path are loaded whichever option is selected, so
        ' switching options in the dialog shows the saved values.
        s = ReadConfig(c_ProjectConfigPath, "View Board Option 1 BackColor")
        If Len(s) Then lblVIEWBACKOPT1_1.BackColor = GetColor(s)

        txtVIEWBACKOPT3_1.Text = ReadConfig(c_ProjectConfigPath, "View Board Option 3 FilePath")

        'ビューパディング
        nudVIEWPADDING.Value = Val(ReadConfig(c_ProjectConfigPath, "View Board Padding"))
        ' Val turns an empty or non-numeric value into 0, so each missing padding becomes 0.
        ' NumericUpDown.Value throws if the number lies outside the control's Minimum..Maximum
        ' range.
        nudVIEWPADDING_1.Value = Val(ReadConfig(c_ProjectConfigPath, "View Board Padding Top"))
        nudVIEWPADDING_2.Value = Val(ReadConfig(c_ProjectConfigPath, "View Board Padding Bottom"))
        nudVIEWPADDING_3.Value = Val(ReadConfig(c_ProjectConfigPath, "View Board Padding Left"))
        nudVIEWPADDING_4.Value = Val(ReadConfig(c_ProjectConfigPath, "View Board Padding Right"))

        ''''''''''''''''''''''''''''''''''''''''''''''''
        '' 画像表示オプションの初期化
        ''''''''''''''''''''''''''''''''''''''''''''''''

        'PCL関連
        Select Case ReadConfig(c_ProjectConfigPath, "PCL View Board DispTiming Option")
            ' Unlike the view board group above, every PCL radio group has a Case Else, so it
            ' always ends with an explicit choice; here anything other than "item" or "full"
            ' selects the first button.
            Case "item" : rdoPCLVIEWDISPTIMINGOPTION_1.Checked = True
            Case "full" : rdoPCLVIEWDISPTIMINGOPTION_2.Checked = True
            Case Else : rdoPCLVIEWDISPTIMINGOPTION_1.Checked = True
        End Select
        Select Case ReadConfig(c_ProjectConfigPath, "PCL View Board PaintCource Option")
            Case "1" : rdoPCLVIEWPAINTCOURSEOPTION_1.Checked = True
            Case "2" : rdoPCLVIEWPAINTCOURSEOPTION_2.Checked = True
            Case Else : rdoPCLVIEWPAINTCOURSEOPTION_1.Checked = True
        End Select
        Select Case ReadConfig(c_ProjectConfigPath, "PCL View Board ImageSource Option")
            Case "thumbnail" : rdoPCLVIEWIMAGESOURCEOPTION_1.Checked = True
            Case "original" : rdoPCLVIEWIMAGESOURCEOPTION_2.Checked = True
            Case "auto" : rdoPCLVIEWIMAGESOURCEOPTION_3.Checked = True
            Case Else : rdoPCLVIEWIMAGESOURCEOPTION_1.Checked = True
        End Select

        ' A value of 0 is treated as unset, so both an empty value and a stored "0" give 150: ""
        ' gives Val 0 and then 150, while "200" gives 200. The key is read twice, once for the
        ' test and once for the value.
        If Val(ReadConfig(c_ProjectConfigPath, "PCL Size")) = 0 Then
            nudPCLSIZE.Value = 150
        Else
            nudPCLSIZE.Value = Val(ReadConfig(c_ProjectConfigPath, "PCL Size"))
        End If
        ' Padding and margin have no fallback, so an empty value gives 0.
        nudPCLPADDING.Value = Val(ReadConfig(c_ProjectConfigPath, "PCL Padding"))
        nudPCLMARGIN.Value = Val(ReadConfig(c_ProjectConfigPath, "PCL Margin"))

        Select Case ReadConfig(c_ProjectConfigPath, "PCL BackColor Option")
            Case "1" : rdoPCLBACKCLR_1.Checked = True
            Case "2" : rdoPCLBACKCLR_2.Checked = True
            Case Else : rdoPCLBACKCLR_1.Checked = True
        End Select
        s = ReadConfig(c_ProjectConfigPath, "PCL BackColor Option 2 BackColor")
        If Len(s) Then lblPCLBACKCLR_2.BackColor = GetColor(s)

        ' Only the exact text "false" clears the opacity box. An empty value or any other text
        ' checks it, so checked is the default.
        If ReadConfig(c_ProjectConfigPath, "PCL BackColor Option 2 Opacity") = "false" Then
            chkPCLBACKCLR_2.Checked = False
        Else
            chkPCLBACKCLR_2.Checked = True
        End If
        ' TrackBar.Value throws when the number is outside Minimum..Maximum. An empty value gives
        ' 0.
        tckPCLBACKCLR_2.Value = Val(ReadConfig(c_ProjectConfigPath, "PCL BackColor Option 2 Opacity Value"))
        ' Called after the radio buttons and their color and opacity controls are loaded, so the
        ' handler sees the final selection. Passing Nothing for sender and e means the handler
        ' must not rely on either.
        rdoPCLBACKCLR_CheckedChanged(Nothing, Nothing)

        Select Case ReadConfig(c_ProjectConfigPath, "PCL BorderColor Option")
            Case "1" : rdoPCLBORDERCLR_1.Checked = True
            Case "2" : rdoPCLBORDERCLR_2.Checked = True
            Case Else : rdoPCLBORDERCLR_1.Checked = True
        End Select
        s = ReadConfig(c_ProjectConfigPath, "PCL BorderColor Option 2 BackColor")
        If Len(s) Then lblPCLBORDERCLR_2.BackColor = GetColor(s)
        ' Same order as the background group: buttons, then swatch, then the handler, which sets
        ' the enabled state.
        rdoPCLBORDERCLR_CheckedChanged(Nothing, Nothing)

        Select Case ReadConfig(c_ProjectConfigPath, "PCL SelectBackColor Option")
            Case "1" : rdoPCLSELECTCLR_1.Checked = True
            Case "2" : rdoPCLSELECTCLR_2.Checked = True
            Case Else : rdoPCLSELECTCLR_1.Checked = True
        End Select
        s = ReadConfig(c_ProjectConfigPath, "PCL SelectBackColor Option 2 BackColor")
        If Len(s) Then lblPCLSELECTCLR_2.BackColor = GetColor(s)
        rdoPCLSELECTCLR_CheckedChanged(Nothing, Nothing)

        Select Case ReadConfig(c_ProjectConfigPath, "PCL HighLightColor Option")
            Case "1" : rdoPCLHIGHLIGHTCLR_1.Checked = True
            Case "2" : rdoPCLHIGHLIGHTCLR_2.Checked = True
            Case Else : rdoPCLHIGHLIGHTCLR_1.Checked = True
        End Select
        s = ReadConfig(c_ProjectConfigPath, "PCL HighLightColor Option 2 Color")
        If Len(s) Then lblPCLHIGHLIGHTCLR_2.BackColor = GetColor(s)
        rdoPCLHIGHLIGHTCLR_CheckedChanged(Nothing, Nothing)

        Select Case ReadConfig(c_ProjectConfigPath, "PCL Image BorderColor Option")
            Case "1" : rdoPCLIMAGEBORDERCLR_1.Checked = True
            Case "2" : rdoPCLIMAGEBORDERCLR_2.Checked = True
            Case Else : rdoPCLIMAGEBORDERCLR_1.Checked = True
        End Select
        s = ReadConfig(c_ProjectConfigPath, "PCL Image BorderColor Option 2 BackColor")
        If Len(s) Then lblPCLIMAGEBORDERCLR_2.BackColor = GetColor(s)
        rdoPCLIMAGEBORDERCLR_CheckedChanged(Nothing, Nothing)

        ' The stored values "0" to "3" map to buttons 1 to 4, one number higher. An unknown value
        ' picks the second button, the same result as "1".
        Select Case ReadConfig(c_ProjectConfigPath, "PCL DrawShadow Option")
            Case "0" : rdoPCLDRAWSHADOW_1.Checked = True
            Case "1" : rdoPCLDRAWSHADOW_2.Checked = True
            Case "2" : rdoPCLDRAWSHADOW_3.Checked = True
            Case "3" : rdoPCLDRAWSHADOW_4.Checked = True
            Case Else : rdoPCLDRAWSHADOW_2.Checked = True
        End Select
        rdoPCLDRAWSHADOW_CheckedChanged(Nothing, Nothing)

        s = ReadConfig(c_ProjectConfigPath, "PCL DrawShadow Depth")
        ' Val(s) is used directly as the condition, so any nonzero number is True. Zero, empty or
        ' non-numeric text all give the default depth of 5: "8" gives 8, and "abc" gives 0 and
        ' then 5.
        If Val(s) Then
            nudPCLSHADOWDEPTH.Value = Val(s)
        Else
            nudPCLSHADOWDEPTH.Value = 5
        End If

        ' Only "1" checks the box. The Case "0" branch gives the same result as Case Else.
        Select Case ReadConfig(c_ProjectConfigPath, "PCL DrawEllipse Option")
            Case "0" : chkDRAWELLIPSE.Checked = False
            Case "1" : chkDRAWELLIPSE.Checked = True
            Case Else : chkDRAWELLIPSE.Checked = False
        End Select

        Select Case ReadConfig(c_ProjectConfigPath, "PCL MiniSlideView Option")
            Case "0" : chkUSE_MINISLIDEVIEW.Checked = False
            Case "1" : chkUSE_MINISLIDEVIEW.Checked = True
            Case Else : chkUSE_MINISLIDEVIEW.Checked = False
        End Select

        s = ReadConfig(c_ProjectConfigPath, "PCL MiniSlideView Size")
        ' Zero means unset, so an empty or "0" size becomes 200.
        If Val(s) = 0 Then
            tckMINISLIDEVIEW_SIZE.Value = 200
        Else
            tckMINISLIDEVIEW_SIZE.Value = Val(s)
        End If
        ' TrackBar raises ValueChanged only when Value actually changes, so the handler is called
        ' directly to make it run once for the loaded value, even when that value equals the
        ' designer's.
        tckMINISLIDEVIEW_SIZE_ValueChanged(tckMINISLIDEVIEW_SIZE, New EventArgs)

        s = ReadConfig(c_ProjectConfigPath, "PCL MiniSlideView Time")
        If Val(s) = 0 Then
            ' An empty or zero slide time becomes 2, and the handler below is called for the same
            ' reason as the size handler.
            tckMINISLIDEVIEW_SLIDETIME.Value = 2
        Else
            tckMINISLIDEVIEW_SLIDETIME.Value = Val(s)
        End If
        tckMINISLIDEVIEW_SLIDETIME_ValueChanged(tckMINISLIDEVIEW_SLIDETIME, New EventArgs)

        s = ReadConfig(c_ProjectConfigPath, "PCL MiniSlideView BackColor")
        If Len(s) Then
            lblMINISLIDEVIEW_BACKCOLOR.BackColor = GetColor(s)
        Else
            ' An empty value gives a black swatch rather than keeping the designer color.
            lblMINISLIDEVIEW_BACKCOLOR.BackColor = Color.Black
        End If

        'PIL関連
        Select Case ReadConfig(c_ProjectConfigPath, "IMV BackColor Option")
            Case "1" : rdoIMVBACKCLR_1.Checked = True
            Case "2" : rdoIMVBACKCLR_2.Checked = True
            ' Unknown values select the second background option here, while the PCL background
            ' group falls back to the first.
            Case Else : rdoIMVBACKCLR_2.Checked = True
        End Select
        s = ReadConfig(c_ProjectConfigPath, "IMV BackColor Option 2 BackColor")
        If Len(s) Then lblIMVBACKCLR_2.BackColor = GetColor(s)

        If ReadConfig(c_ProjectConfigPath, "IMV BackColor Option 2 Opacity") = "false" Then
            chkIMVBACKCLR_2.Checked = False
        Else
            chkIMVBACKCLR_2.Checked = True
        End If

        tckIMVBACKCLR_2.Value = Val(ReadConfig(c_ProjectConfigPath, "IMV BackColor Option 2 Opacity Value"))
        rdoIMVBACKCLR_CheckedChanged(Nothing, Nothing)

        If Val(ReadConfig(c_ProjectConfigPath, "IMV Thumbnail Size")) = 0 Then
            ' As with the PCL size, 0 or empty means unset, and the default here is 80.
            nudIMVTHUMBNAIL_SIZE.Value = 80
        Else
            nudIMVTHUMBNAIL_SIZE.Value = Val(ReadConfig(c_ProjectConfigPath, "IMV Thumbnail Size"))
        End If

        ' This key is separate from "Disp Image TagInfo" further down, and each drives its own
        ' checkbox.
        Select Case ReadConfig(c_ProjectConfigPath, "IMV Disp Image TagInfo")
            Case "true" : chkDISP_IMAGEVIEW_TAGINFO.Checked = True
            Case "false" : chkDISP_IMAGEVIEW_TAGINFO.Checked = False
            Case Else : chkDISP_IMAGEVIEW_TAGINFO.Checked = False
        End Select

        ' Values "1" to "7" and "9" each select their own button. "8" is not listed, so it and any
        ' other value select the first.
        Select Case ReadConfig(c_ProjectConfigPath, "Image Scale Type")
            Case "1" : rdoIMAGESCALETYPE_1.Checked = True
            Case "2" : rdoIMAGESCALETYPE_2.Checked = True
            Case "3" : rdoIMAGESCALETYPE_3.Checked = True
            Case "4" : rdoIMAGESCALETYPE_4.Checked = True
            Case "5" : rdoIMAGESCALETYPE_5.Checked = True
            Case "6" : rdoIMAGESCALETYPE_6.Checked = True
            Case "7" : rdoIMAGESCALETYPE_7.Checked = True
            Case "9" : rdoIMAGESCALETYPE_9.Checked = True
            Case Else : rdoIMAGESCALETYPE_1.Checked = True
        End Select

        'アプリケーションで開く　オプション
        Select Case ReadConfig(c_ProjectConfigPath, "Open App Option")
            ' Only "2" checks the box. The path below is loaded even when the box stays unchecked.
            Case "2" : chkOPEN_APP_2.Checked = True
            Case Else : chkOPEN_APP_2.Checked = False
        End Select
        txtOPEN_APP_2_PATH.Text = ReadConfig(c_ProjectConfigPath, "Open App 2 Path")

        Select Case ReadConfig(c_ProjectConfigPath, "Open App Use sz7")
            ' Only "1" checks the box, so empty or any other value leaves it cleared; the next key
            ' follows the same rule.
            Case "1" : chkOPEN_APP_USE_SZ7.Checked = True
            Case Else : chkOPEN_APP_USE_SZ7.Checked = False
        End Select

        Select Case ReadConfig(c_ProjectConfigPath, "Open App Add First Path")
            Case "1" : chkOPEN_APP_ADD_FIRST_FILE_PATH.Checked = True
            Case Else : chkOPEN_APP_ADD_FIRST_FILE_PATH.Checked = False
        End Select

        Select Case ReadConfig(c_ProjectConfigPath, "Editer App Option")
            Case "1" : rdoEDITER_APP_1.Checked = True
            Case "2" : rdoEDITER_APP_2.Checked = True
            ' Unknown values select the second editor option.
            Case Else : rdoEDITER_APP_2.Checked = True
        End Select
        txtEDITER_APP_2_PATH.Text = ReadConfig(c_ProjectConfigPath, "Editer App 2 Path")

        'ライセンスモードによってはさわれないようにする
        If c_LicenseMode = xbLicenseMode.Evaluation Then
            ' This runs after the editor option is loaded, so in evaluation mode it overrides a
            ' saved "1": the first button is disabled and the second forced on. If it ran before
            ' the Select Case, the saved value would win.
            rdoEDITER_APP_1.Enabled = False
            rdoEDITER_APP_2.Checked = True
        End If

        'ファイル表示数の制限
        If ReadConfig(c_ProjectConfigPath, "DispFile Limit") = "True" Then
            ' Like the hidden-file flag, only the exact text "True" checks this box.
            chkDISPFILELIMIT.Checked = True
        Else
            chkDISPFILELIMIT.Checked = False
        End If

        ' The limits have no fallback, so an empty value gives 0, and a number outside a control's
        ' range makes the assignment throw.
        nudDISPFILELIMITALBUM.Value = Val(ReadConfig(c_ProjectConfigPath, "DispFile Limit Album"))
        nudDISPFILELIMITFIND.Value = Val(ReadConfig(c_ProjectConfigPath, "DispFile Limit Find"))
        nudDISPFILELIMITTAG.Value = Val(ReadConfig(c_ProjectConfigPath, "DispFile Limit Tag"))
        nudDISPFILELIMITMINIALBUM.Value = Val(ReadConfig(c_ProjectConfigPath, "DispFile Limit MiniAlbum"))

        ' Thumbnail size has no default, unlike the quality below, which treats 0 or empty as
        ' unset and uses 80.
        nudTHUMBNAILSIZE.Value = Val(ReadConfig(c_ProjectConfigPath, "Thumbnail Size"))
        If Val(ReadConfig(c_ProjectConfigPath, "Thumbnail Quality")) = 0 Then
            nudTHUMBNAILQUALITY.Value = 80
        Else
            nudTHUMBNAILQUALITY.Value = Val(ReadConfig(c_ProjectConfigPath, "Thumbnail Quality"))
        End If

        ' Mapping matches the image scale type above: "8" and any unlisted value select the first
        ' button.
        Select Case ReadConfig(c_ProjectConfigPath, "Thumbnail Scale Type")
            Case "1" : rdoTHUMBNAILSCALETYPE_1.Checked = True
            Case "2" : rdoTHUMBNAILSCALETYPE_2.Checked = True
            Case "3" : rdoTHUMBNAILSCALETYPE_3.Checked = True
            Case "4" : rdoTHUMBNAILSCALETYPE_4.Checked = True
            Case "5" : rdoTHUMBNAILSCALETYPE_5.Checked = True

            Case "6" : rdoTHUMBNAILSCALETYPE_6.Checked = True
            Case "7" : rdoTHUMBNAILSCALETYPE_7.Checked = True
            Case "9" : rdoTHUMBNAILSCALETYPE_9.Checked = True
            Case Else : rdoTHUMBNAILSCALETYPE_1.Checked = True
        End Select

        ' Unknown values select the first sync option.
        Select Case ReadConfig(c_ProjectConfigPath, "File Disp Sync")
            Case "1" : rdoDISP_FILE_SYNC_OPTION_1.Checked = True
            Case "2" : rdoDISP_FILE_SYNC_OPTION_2.Checked = True
            Case Else : rdoDISP_FILE_SYNC_OPTION_1.Checked = True
        End Select

        Select Case ReadConfig(c_ProjectConfigPath, "Disp Last File Mark")
            Case "true" : chkDISP_LAST_FILE_MARK.Checked = True
            Case "false" : chkDISP_LAST_FILE_MARK.Checked = False
            Case Else : chkDISP_LAST_FILE_MARK.Checked = False
        End Select

        '[Use ViewMode XB Thumbnail]設定
        Select Case ReadConfig(c_ProjectConfigPath, "Use ViewMode XB Thumbnail")
            Case "true" : chkUSE_VIEWMODE_XB_THUMBNAIL.Checked = True
            Case "false" : chkUSE_VIEWMODE_XB_THUMBNAIL.Checked = False
            ' Unlike the file mark flag above, a missing or unknown value leaves this box checked.
            Case Else : chkUSE_VIEWMODE_XB_THUMBNAIL.Checked = True
        End Select

        '[Use ViewMode Win Detail]設定
        Select Case ReadConfig(c_ProjectConfigPath, "Use ViewMode Win Detail")
            ' A missing or unknown value checks this box. After the Select Case, Tag stores the
            ' loaded state so later code can compare against it or restore it.
            Case "true" : chkUSE_VIEWMODE_WIN_DETAIL.Checked = True
            Case "false" : chkUSE_VIEWMODE_WIN_DETAIL.Checked = False
            Case Else : chkUSE_VIEWMODE_WIN_DETAIL.Checked = True
        End Select
        '戻すことが多いので、前回の設定に
        chkUSE_VIEWMODE_WIN_DETAIL.Tag = chkUSE_VIEWMODE_WIN_DETAIL.Checked

        '[Use ViewMode Win Tile]設定
        chkUSE_VIEWMODE_WIN_TILE.Checked = False
        ' Tile view is always forced off and disabled, whatever is stored, so its Tag always holds
        ' False.
        chkUSE_VIEWMODE_WIN_TILE.Enabled = False
        '戻すことが多いので、前回の設定に
        chkUSE_VIEWMODE_WIN_TILE.Tag = chkUSE_VIEWMODE_WIN_TILE.Checked

        '[Thumbnail Bitmap Memory]設定
        Select Case ReadConfig(c_ProjectConfigPath, "Thumbnail Bitmap Memory")
            ' Two sets of values are accepted: "true" and "yes" both select the first button,
            ' "false" and "no_item" the second, and only "no_all" selects the third. Any other
            ' value selects the first.
            Case "true" : rdoTHUMBNAIL_BITMAP_MEMORY_1.Checked = True
            Case "false" : rdoTHUMBNAIL_BITMAP_MEMORY_2.Checked = True

            Case "yes" : rdoTHUMBNAIL_BITMAP_MEMORY_1.Checked = True
            Case "no_item" : rdoTHUMBNAIL_BITMAP_MEMORY_2.Checked = True
            Case "no_all" : rdoTHUMBNAIL_BITMAP_MEMORY_3.Checked = True
            Case Else : rdoTHUMBNAIL_BITMAP_MEMORY_1.Checked = True
        End Select

        '[Disp Object Name]　設定
        Select Case ReadConfig(c_ProjectConfigPath, "Disp Object Name")
            Case "true" : chkDISP_OBJECT_NAME.Checked = True
            Case "false" : chkDISP_OBJECT_NAME.Checked = False
            ' A missing or unknown value checks this box, while the four display flags below
            ' default to unchecked.
            Case Else : chkDISP_OBJECT_NAME.Checked = True
        End Select

        '[Disp Image FileName]　設定
        Select Case ReadConfig(c_ProjectConfigPath, "Disp Image FileName")
            Case "true" : chkDISP_IMAGE_FILENAME.Checked = True
            Case "false" : chkDISP_IMAGE_FILENAME.Checked = False
            Case Else : chkDISP_IMAGE_FILENAME.Checked = False
        End Select

        '[Disp Image Size]　設定
        Select Case ReadConfig(c_ProjectConfigPath, "Disp Image Size")
            Case "true" : chkDISP_IMAGE_SIZE.Checked = True
            Case "false" : chkDISP_IMAGE_SIZE.Checked = False
            Case Else : chkDISP_IMAGE_SIZE.Checked = False
        End Select

        '[Disp Image TagInfo]　設定
        Select Case ReadConfig(c_ProjectConfigPath, "Disp Image TagInfo")
            ' This key differs from "IMV Disp Image TagInfo" above and drives a different
            ' checkbox.
            Case "true" : chkDISP_IMAGE_TAGINFO.Checked = True
            Case "false" : chkDISP_IMAGE_TAGINFO.Checked = False
            Case Else : chkDISP_IMAGE_TAGINFO.Checked = False
        End Select

        '[Disp Image Priority]　設定
        Select Case ReadConfig(c_ProjectConfigPath, "Disp Image Priority")
            Case "true" : chkDISP_IMAGE_PRIORITY.Checked = True
            Case "false" : chkDISP_IMAGE_PRIORITY.Checked = False
            Case Else : chkDISP_IMAGE_PRIORITY.Checked = False
        End Select

        'フォルダカタログ作成　オプション
        Select Case ReadConfig(c_ProjectConfigPath, "Folder Catalog Create Option")
            ' Unknown values select the first catalog option, and the thumbnail option below works
            ' the same way.
            Case "1" : rdoFOLDER_CATALOG_CRT_OPT1.Checked = True
            Case "2" : rdoFOLDER_CATALOG_CRT_OPT2.Checked = True
            Case "3" : rdoFOLDER_CATALOG_CRT_OPT3.Checked = True
            Case Else : rdoFOLDER_CATALOG_CRT_OPT1.Checked = True
        End Select
        Select Case ReadConfig(c_ProjectConfigPath, "Folder Thumbnail Create Option")
            Case "1" : rdoFOLDER_THUMBNAIL_OPT1.Checked = True
            Case "2" : rdoFOLDER_THUMBNAIL_OPT2.Checked = True
            Case Else : rdoFOLDER_THUMBNAIL_OPT1.Checked = True
        End Select

        ' Only "1" checks the hide box.
        If ReadConfig(c_ProjectConfigPath, "Folder Catalog Hide Option") = "1" Then
            chkFOLDER_CATALOG_HIDE.Checked = True
        Else
            chkFOLDER_CATALOG_HIDE.Checked = False
        End If

        'LCM使用チェック
        Select Case ReadConfig(c_ProjectConfigPath, "Use LCM")
            ' After the Select Case, Tag keeps the loaded state, as with the detail view flag, so
            ' later code can tell whether the user changed it.
            Case "true" : chkUSE_LCM.Checked = True
            Case "false" : chkUSE_LCM.Checked = False
            Case Else : chkUSE_LCM.Checked = False
        End Select
        '戻すことが多いので、前回の設定に
        chkUSE_LCM.Tag = chkUSE_LCM.Checked

        'プロジェクトフィルター使用チェック
        Select Case ReadConfig(c_ProjectConfigPath, "Use Project Filter")
            ' Unknown values leave the filter unchecked, and its Tag is then set to the loaded
            ' state.
            Case "true" : chkUSE_PROJECT_FILTER.Checked = True
            Case "false" : chkUSE_PROJECT_FILTER.Checked = False
            Case Else : chkUSE_PROJECT_FILTER.Checked = False
        End Select
        '戻すことが多いので、前回の設定に
        chkUSE_PROJECT_FILTER.Tag = chkUSE_PROJECT_FILTER.Checked


        'コンテキストメニュー表示オプション
        Select Case ReadConfig(c_ProjectConfigPath, "Context Option Album Disp Flg")
            ' Unknown values select the second context menu option.
            Case "1" : rdoCTX_ALBUM_OPT_1.Checked = True
            Case "2" : rdoCTX_ALBUM_OPT_2.Checked = True
            Case "3" : rdoCTX_ALBUM_OPT_3.Checked = True
            Case Else : rdoCTX_ALBUM_OPT_2.Checked = True
        End Select
        '選択アイテムにメッセージをサブメニューとして表示
        Select Case ReadConfig(c_ProjectConfigPath, "Context Option Album Disp Group Flg")
            ' A missing or unknown value checks the box, so the Case "true" branch gives the same
            ' result as Case Else.
            Case "true" : chkCTX_ALBUM_OPT_1.Checked = True
            Case "false" : chkCTX_ALBUM_OPT_1.Checked = False
            Case Else : chkCTX_ALBUM_OPT_1.Checked = True
        End Select

    End Sub

End Class
