' Validates the external program settings of the project option dialog and, once they pass, writes
' the dialog's state into the project configuration file at c_ProjectConfigPath. The OK handler
' checks the open-app path first and then the editor path, and returns on the first failure with a
' message and focus on the offending box, so nothing is written until both checks pass. Each
' setting then goes through WriteConfig as a key and a value: colours as six hex digits, radio
' groups as codes, check boxes as flag words. Some settings compare the old and new state and set
' the shared c_ProjectReload flag before the dialog closes with an OK result.
Option Strict Off
Option Explicit On
Imports csCore
Imports csEdit
Imports System.IO

Partial Public Class ProjectOptionForm
    Inherits csCore.Forms.csDialogBaseForm

    ''' <summary>
    ''' Runs on the OK button. An early return leaves DialogResult unset and the form open, so the
    ''' user can correct the field and press OK again. Only a full pass reaches the writes and the
    ''' Close at the end.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' The path is validated only when the external open-app option is chosen. With the box
        ' unchecked, any text, including none, is saved as it stands further down.
        If chkOPEN_APP_2.Checked Then
            ' Len counts characters, so a value of only spaces passes here. It is then rejected by
            ' the existence check below, because no file of that name is found.
            If Len(txtOPEN_APP_2_PATH.Text) = 0 Then
                MsgBox("外部プログラムの場所を指定してください")
                ' Tab index 4 (外部プログラム) holds the open-app path box. Selecting the tab first makes the box
                ' visible before it takes focus.
                tabOPTION.SelectedIndex = 4
                txtOPEN_APP_2_PATH.Select()
                ' Return leaves before the wait cursor is set and before any WriteConfig call, so
                ' the configuration file keeps its previous contents.
                Return
            Else
                ' A value containing a path separator is checked as given. A bare name is looked up
                ' only in the Windows system folder, so "notepad.exe" passes if that folder holds
                ' it. A program found only elsewhere on the PATH is rejected.
                If InStr(txtOPEN_APP_2_PATH.Text, IO.Path.DirectorySeparatorChar) > 0 Then
                    ' InStr returns a 1-based position, or 0 when the separator is absent, so the
                    ' test above is a contains check. File.Exists is False for a folder, so a path
                    ' naming a directory fails here as well.
                    If File.Exists(txtOPEN_APP_2_PATH.Text) = False Then
                        MsgBox("外部プログラムが存在しません")
                        tabOPTION.SelectedIndex = 4
                        txtOPEN_APP_2_PATH.Select()
                        Return
                    End If
                Else
                    ' This is the Windows system directory from Environment.SpecialFolder.System,
                    ' with the name appended after a path separator.
                    If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.System) & "/" & txtOPEN_APP_2_PATH.Text) = False Then
                        MsgBox("外部プログラムが存在しません")
                        tabOPTION.SelectedIndex = 4
                        txtOPEN_APP_2_PATH.Select()
                        Return
                    End If
                End If
            End If
        End If

        ' The editor check runs after the open-app check, so when both are invalid the user is
        ' taken to the open-app box first.
        If rdoEDITER_APP_2.Checked Then
            If Len(txtEDITER_APP_2_PATH.Text) = 0 Then
                MsgBox("外部プログラムの場所を指定してください")
                ' Tab index 4 holds the editor path box too.
                tabOPTION.SelectedIndex = 4
                txtEDITER_APP_2_PATH.Select()
                Return
            Else
                ' Same path rule as the open-app check: a path separator means check the path as typed,
                ' otherwise check the system folder.
                If InStr(txtEDITER_APP_2_PATH.Text, IO.Path.DirectorySeparatorChar) > 0 Then
                    If File.Exists(txtEDITER_APP_2_PATH.Text) = False Then
                        MsgBox("外部プログラムが存在しません")
                        tabOPTION.SelectedIndex = 4
                        txtEDITER_APP_2_PATH.Select()
                        Return
                    End If
                Else
                    If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.System) & "/" & txtEDITER_APP_2_PATH.Text) = False Then
                        MsgBox("外部プログラムが存在しません")
                        tabOPTION.SelectedIndex = 4
                        txtEDITER_APP_2_PATH.Select()
                        Return
                    End If
                End If
            End If
        End If

        ' The wait cursor covers the run of WriteConfig calls below and is reset just before the
        ' dialog closes.
        Me.Cursor = Cursors.WaitCursor

        ' Flag words vary by key. This one is written as "True"/"False", while others below use
        ' "true"/"false" or "1"/"0", so code that reads a key has to match the spelling that key
        ' uses.
        If chkHIDDENDISP.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Hidden File Disp", "True")
        Else
            WriteConfig(c_ProjectConfigPath, "Hidden File Disp", "False")
        End If

        '★環境設定画面にて、フォームカラー設定
        'フォーム
        WriteConfig(c_ProjectConfigPath, "Form BackColor", Strings.Right("00" & Hex(lblFORMBACKCOLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblFORMBACKCOLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblFORMBACKCOLOR.BackColor.B), 2))
        ' Each colour is stored as RRGGBB. Hex gives one or two digits per channel, and prefixing
        ' "00" then keeping the right two characters pads each channel to exactly two. For R=10,
        ' G=128, B=255, Hex gives "A", "80" and "FF", which pad to "0A", "80" and "FF", so
        ' "0A80FF" is written. The label's BackColor is read even for fore-colour keys, and alpha
        ' is not stored.
        WriteConfig(c_ProjectConfigPath, "Form ForeColor", Strings.Right("00" & Hex(lblFORMFORECOLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblFORMFORECOLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblFORMFORECOLOR.BackColor.B), 2))

        'タブ
        WriteConfig(c_ProjectConfigPath, "Tab BackColor A", Strings.Right("00" & Hex(lblTAB_BACKCOLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblTAB_BACKCOLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblTAB_BACKCOLOR.BackColor.B), 2))
        WriteConfig(c_ProjectConfigPath, "Tab ForeColor A", Strings.Right("00" & Hex(lblTAB_FORECOLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblTAB_FORECOLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblTAB_FORECOLOR.BackColor.B), 2))

        'サムネイル
        WriteConfig(c_ProjectConfigPath, "Thumbnail Text ForeColor", Strings.Right("00" & Hex(lblTHUMBNAIL_TEXT_FORECOLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblTHUMBNAIL_TEXT_FORECOLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblTHUMBNAIL_TEXT_FORECOLOR.BackColor.B), 2))
        WriteConfig(c_ProjectConfigPath, "Thumbnail Text BackColor", Strings.Right("00" & Hex(lblTHUMBNAIL_TEXT_BACKCOLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblTHUMBNAIL_TEXT_BACKCOLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblTHUMBNAIL_TEXT_BACKCOLOR.BackColor.B), 2))

        '表示枠
        WriteConfig(c_ProjectConfigPath, "View Board Target BorderColor", Strings.Right("00" & Hex(lblTARGET_BORDER_COLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblTARGET_BORDER_COLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblTARGET_BORDER_COLOR.BackColor.B), 2))

        'アイコンテーマ
        WriteConfig(c_ProjectConfigPath, "theme", cobICONTHEME.Text)

        ' Select Case True runs the first Case whose expression is True, so within a radio group
        ' the earliest listed checked button wins. Only the codes "1" and "3" are written for this
        ' key. When neither listed button is checked, the key is not written and its earlier value
        ' stays in the file.
        Select Case True
            Case rdoVIEWBACKOPT_1.Checked
                WriteConfig(c_ProjectConfigPath, "View Board Option", "1")
            Case rdoVIEWBACKOPT_3.Checked
                WriteConfig(c_ProjectConfigPath, "View Board Option", "3")
        End Select
        ' The option 1 colour and the option 3 path are both saved whichever view board option is
        ' selected, so both values remain in the file regardless of the choice.
        WriteConfig(c_ProjectConfigPath, "View Board Option 1 BackColor", Strings.Right("00" & Hex(lblVIEWBACKOPT1_1.BackColor.R), 2) & Strings.Right("00" & Hex(lblVIEWBACKOPT1_1.BackColor.G), 2) & Strings.Right("00" & Hex(lblVIEWBACKOPT1_1.BackColor.B), 2))
        ' A path containing the startup folder followed by a separator is stored with that prefix
        ' removed. With a startup folder of C:\App and a value of C:\App\bg\back.png, the key
        ' receives bg\back.png, and a path elsewhere is written unchanged. InStr matches anywhere
        ' in the text, and Replace removes every occurrence.
        If InStr(txtVIEWBACKOPT3_1.Text, Application.StartupPath & IO.Path.DirectorySeparatorChar) > 0 Then
            WriteConfig(c_ProjectConfigPath, "View Board Option 3 FilePath", Replace(txtVIEWBACKOPT3_1.Text, Application.StartupPath & IO.Path.DirectorySeparatorChar, ""))
        Else
            WriteConfig(c_ProjectConfigPath, "View Board Option 3 FilePath", txtVIEWBACKOPT3_1.Text)
        End If

        ' The NumericUpDown values are Decimals passed straight to WriteConfig. Option Strict Off
        ' allows whatever implicit conversion its parameter needs.
        WriteConfig(c_ProjectConfigPath, "View Board Padding", nudVIEWPADDING.Value)
        WriteConfig(c_ProjectConfigPath, "View Board Padding Top", nudVIEWPADDING_1.Value)
        WriteConfig(c_ProjectConfigPath, "View Board Padding Bottom", nudVIEWPADDING_2.Value)
        WriteConfig(c_ProjectConfigPath, "View Board Padding Left", nudVIEWPADDING_3.Value)
        WriteConfig(c_ProjectConfigPath, "View Board Padding Right", nudVIEWPADDING_4.Value)

        '表示枠改の設定
        Select Case True
            Case rdoPCLVIEWDISPTIMINGOPTION_1.Checked
                WriteConfig(c_ProjectConfigPath, "PCL View Board DispTiming Option", "item")
            Case rdoPCLVIEWDISPTIMINGOPTION_2.Checked
                WriteConfig(c_ProjectConfigPath, "PCL View Board DispTiming Option", "full")
            ' Case Else writes "item" when neither button is checked, so this key is always
            ' written, unlike the groups that have no Case Else.
            Case Else
                WriteConfig(c_ProjectConfigPath, "PCL View Board DispTiming Option", "item")
        End Select

        Select Case True
            Case rdoPCLVIEWPAINTCOURSEOPTION_1.Checked
                WriteConfig(c_ProjectConfigPath, "PCL View Board PaintCource Option", 1)
            Case rdoPCLVIEWPAINTCOURSEOPTION_2.Checked
                WriteConfig(c_ProjectConfigPath, "PCL View Board PaintCource Option", 2)
            Case Else
                ' Same fallback: with neither button checked, paint course 1 is stored. The values
                ' in this group are passed as Integers rather than text.
                WriteConfig(c_ProjectConfigPath, "PCL View Board PaintCource Option", 1)
        End Select

        ' No Case Else here, so if none of the three image source buttons is checked, the key
        ' keeps its previous value.
        Select Case True
            Case rdoPCLVIEWIMAGESOURCEOPTION_1.Checked
                WriteConfig(c_ProjectConfigPath, "PCL View Board ImageSource Option", "thumbnail")
            Case rdoPCLVIEWIMAGESOURCEOPTION_2.Checked
                WriteConfig(c_ProjectConfigPath, "PCL View Board ImageSource Option", "original")
            Case rdoPCLVIEWIMAGESOURCEOPTION_3.Checked
                WriteConfig(c_ProjectConfigPath, "PCL View Board ImageSource Option", "auto")
        End Select

        WriteConfig(c_ProjectConfigPath, "PCL Size", nudPCLSIZE.Value)
        WriteConfig(c_ProjectConfigPath, "PCL Padding", nudPCLPADDING.Value)
        ' The one padding control feeds all four side keys, so Top, Bottom, Left and Right are
        ' always stored equal to PCL Padding. The view board sides above come from separate
        ' controls instead.
        WriteConfig(c_ProjectConfigPath, "PCL Padding Top", nudPCLPADDING.Value)
        WriteConfig(c_ProjectConfigPath, "PCL Padding Bottom", nudPCLPADDING.Value)
        WriteConfig(c_ProjectConfigPath, "PCL Padding Left", nudPCLPADDING.Value)
        WriteConfig(c_ProjectConfigPath, "PCL Padding Right", nudPCLPADDING.Value)
        WriteConfig(c_ProjectConfigPath, "PCL Margin", nudPCLMARGIN.Value)

        ' In these two-choice groups only the first button is tested. Any other state, including
        ' neither button checked, writes "2".
        If rdoPCLBACKCLR_1.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL BackColor Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL BackColor Option", "2")
        End If
        ' Stored in the same RRGGBB form as the form colours, whether or not option 2 is chosen.
        WriteConfig(c_ProjectConfigPath, "PCL BackColor Option 2 BackColor", Strings.Right("00" & Hex(lblPCLBACKCLR_2.BackColor.R), 2) & Strings.Right("00" & Hex(lblPCLBACKCLR_2.BackColor.G), 2) & Strings.Right("00" & Hex(lblPCLBACKCLR_2.BackColor.B), 2))
        If chkPCLBACKCLR_2.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL BackColor Option 2 Opacity", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL BackColor Option 2 Opacity", "false")
        End If
        ' TrackBar.Value is an Integer within the trackbar's Minimum and Maximum, and it is
        ' written as is.
        WriteConfig(c_ProjectConfigPath, "PCL BackColor Option 2 Opacity Value", tckPCLBACKCLR_2.Value)

        If rdoPCLBORDERCLR_1.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL BorderColor Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL BorderColor Option", "2")
        End If
        WriteConfig(c_ProjectConfigPath, "PCL BorderColor Option 2 BackColor", Strings.Right("00" & Hex(lblPCLBORDERCLR_2.BackColor.R), 2) & Strings.Right("00" & Hex(lblPCLBORDERCLR_2.BackColor.G), 2) & Strings.Right("00" & Hex(lblPCLBORDERCLR_2.BackColor.B), 2))

        If rdoPCLSELECTCLR_1.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL SelectBackColor Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL SelectBackColor Option", "2")
        End If
        WriteConfig(c_ProjectConfigPath, "PCL SelectBackColor Option 2 BackColor", Strings.Right("00" & Hex(lblPCLSELECTCLR_2.BackColor.R), 2) & Strings.Right("00" & Hex(lblPCLSELECTCLR_2.BackColor.G), 2) & Strings.Right("00" & Hex(lblPCLSELECTCLR_2.BackColor.B), 2))

        If rdoPCLHIGHLIGHTCLR_1.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL HighLightColor Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL HighLightColor Option", "2")
        End If
        WriteConfig(c_ProjectConfigPath, "PCL HighLightColor Option 2 Color", Strings.Right("00" & Hex(lblPCLHIGHLIGHTCLR_2.BackColor.R), 2) & Strings.Right("00" & Hex(lblPCLHIGHLIGHTCLR_2.BackColor.G), 2) & Strings.Right("00" & Hex(lblPCLHIGHLIGHTCLR_2.BackColor.B), 2))

        If rdoPCLIMAGEBORDERCLR_1.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL Image BorderColor Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL Image BorderColor Option", "2")
        End If
        WriteConfig(c_ProjectConfigPath, "PCL Image BorderColor Option 2 BackColor", Strings.Right("00" & Hex(lblPCLIMAGEBORDERCLR_2.BackColor.R), 2) & Strings.Right("00" & Hex(lblPCLIMAGEBORDERCLR_2.BackColor.G), 2) & Strings.Right("00" & Hex(lblPCLIMAGEBORDERCLR_2.BackColor.B), 2))

        ' The four shadow buttons map to the codes "0" to "3", one below their suffix numbers.
        ' With none checked, the key is left unchanged.
        Select Case True
            Case rdoPCLDRAWSHADOW_1.Checked
                WriteConfig(c_ProjectConfigPath, "PCL DrawShadow Option", "0")
            Case rdoPCLDRAWSHADOW_2.Checked
                WriteConfig(c_ProjectConfigPath, "PCL DrawShadow Option", "1")
            Case rdoPCLDRAWSHADOW_3.Checked
                WriteConfig(c_ProjectConfigPath, "PCL DrawShadow Option", "2")
            Case rdoPCLDRAWSHADOW_4.Checked
                WriteConfig(c_ProjectConfigPath, "PCL DrawShadow Option", "3")
        End Select

        WriteConfig(c_ProjectConfigPath, "PCL DrawShadow Depth", nudPCLSHADOWDEPTH.Value)

        If chkDRAWELLIPSE.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL DrawEllipse Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL DrawEllipse Option", "0")
        End If

        If chkUSE_MINISLIDEVIEW.Checked Then
            WriteConfig(c_ProjectConfigPath, "PCL MiniSlideView Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "PCL MiniSlideView Option", "0")
        End If
        ' Size and slide time come from trackbars and are stored as their Integer values, whether
        ' or not the mini slide view is enabled.
        WriteConfig(c_ProjectConfigPath, "PCL MiniSlideView Size", tckMINISLIDEVIEW_SIZE.Value)
        WriteConfig(c_ProjectConfigPath, "PCL MiniSlideView Time", tckMINISLIDEVIEW_SLIDETIME.Value)
        WriteConfig(c_ProjectConfigPath, "PCL MiniSlideView BackColor", Strings.Right("00" & Hex(lblMINISLIDEVIEW_BACKCOLOR.BackColor.R), 2) & Strings.Right("00" & Hex(lblMINISLIDEVIEW_BACKCOLOR.BackColor.G), 2) & Strings.Right("00" & Hex(lblMINISLIDEVIEW_BACKCOLOR.BackColor.B), 2))

        If rdoIMVBACKCLR_1.Checked Then
            WriteConfig(c_ProjectConfigPath, "IMV BackColor Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "IMV BackColor Option", "2")
        End If
        WriteConfig(c_ProjectConfigPath, "IMV BackColor Option 2 BackColor", Strings.Right("00" & Hex(lblIMVBACKCLR_2.BackColor.R), 2) & Strings.Right("00" & Hex(lblIMVBACKCLR_2.BackColor.G), 2) & Strings.Right("00" & Hex(lblIMVBACKCLR_2.BackColor.B), 2))
        If chkIMVBACKCLR_2.Checked Then
            WriteConfig(c_ProjectConfigPath, "IMV BackColor Option 2 Opacity", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "IMV BackColor Option 2 Opacity", "false")
        End If
        WriteConfig(c_ProjectConfigPath, "IMV BackColor Option 2 Opacity Value", tckIMVBACKCLR_2.Value)
        WriteConfig(c_ProjectConfigPath, "IMV Thumbnail Size", CStr(nudIMVTHUMBNAIL_SIZE.Value))
        If chkDISP_IMAGEVIEW_TAGINFO.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "IMV Disp Image TagInfo", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "IMV Disp Image TagInfo", "false")
        End If
        ' The image scale codes written are "1" to "7" and "9", with no button for "8" in this
        ' group. When none is checked, the key keeps its earlier value.
        Select Case True
            Case rdoIMAGESCALETYPE_1.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "1")
            Case rdoIMAGESCALETYPE_2.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "2")
            Case rdoIMAGESCALETYPE_3.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "3")
            Case rdoIMAGESCALETYPE_4.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "4")
            Case rdoIMAGESCALETYPE_5.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "5")
            Case rdoIMAGESCALETYPE_6.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "6")
            Case rdoIMAGESCALETYPE_7.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "7")
            Case rdoIMAGESCALETYPE_9.Checked
                WriteConfig(c_ProjectConfigPath, "Image Scale Type", "9")
        End Select

        ' A checked box maps to "2", which matches the validation at the top that ran only in this
        ' case.
        If chkOPEN_APP_2.Checked Then
            WriteConfig(c_ProjectConfigPath, "Open App Option", "2")
        Else
            WriteConfig(c_ProjectConfigPath, "Open App Option", "1")
        End If
        ' The path is written whichever open-app option is chosen. It went through the existence
        ' check only when the box was checked.
        WriteConfig(c_ProjectConfigPath, "Open App 2 Path", txtOPEN_APP_2_PATH.Text)
        If chkOPEN_APP_USE_SZ7.Checked Then
            WriteConfig(c_ProjectConfigPath, "Open App Use sz7", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "Open App Use sz7", "0")
        End If
        If chkOPEN_APP_ADD_FIRST_FILE_PATH.Checked Then
            WriteConfig(c_ProjectConfigPath, "Open App Add First Path", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "Open App Add First Path", "0")
        End If

        ' Unlike the open-app box, the editor choice is a radio pair. With neither checked, the
        ' option key is not written, while the path below is always written.
        Select Case True
            Case rdoEDITER_APP_1.Checked
                WriteConfig(c_ProjectConfigPath, "Editer App Option", "1")
            Case rdoEDITER_APP_2.Checked
                WriteConfig(c_ProjectConfigPath, "Editer App Option", "2")
        End Select
        WriteConfig(c_ProjectConfigPath, "Editer App 2 Path", txtEDITER_APP_2_PATH.Text)

        If chkDISPFILELIMIT.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "DispFile Limit", "True")
        Else
            WriteConfig(c_ProjectConfigPath, "DispFile Limit", "False")
        End If
        ' The four limits are written whatever the DispFile Limit flag is, so they stay in the
        ' file when limiting is off.
        WriteConfig(c_ProjectConfigPath, "DispFile Limit Album", nudDISPFILELIMITALBUM.Value)
        WriteConfig(c_ProjectConfigPath, "DispFile Limit Find", nudDISPFILELIMITFIND.Value)
        WriteConfig(c_ProjectConfigPath, "DispFile Limit Tag", nudDISPFILELIMITTAG.Value)
        WriteConfig(c_ProjectConfigPath, "DispFile Limit MiniAlbum", nudDISPFILELIMITMINIALBUM.Value)
        WriteConfig(c_ProjectConfigPath, "Thumbnail Size", nudTHUMBNAILSIZE.Value)
        WriteConfig(c_ProjectConfigPath, "Thumbnail Quality", nudTHUMBNAILQUALITY.Value)

        ' Same scheme as the image scale group: the codes are "1" to "7" and "9", the first
        ' checked button wins, and nothing is written when none is checked.
        Select Case True
            Case rdoTHUMBNAILSCALETYPE_1.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "1")
            Case rdoTHUMBNAILSCALETYPE_2.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "2")
            Case rdoTHUMBNAILSCALETYPE_3.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "3")
            Case rdoTHUMBNAILSCALETYPE_4.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "4")
            Case rdoTHUMBNAILSCALETYPE_5.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "5")
            Case rdoTHUMBNAILSCALETYPE_6.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "6")
            Case rdoTHUMBNAILSCALETYPE_7.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "7")
            Case rdoTHUMBNAILSCALETYPE_9.Checked
                WriteConfig(c_ProjectConfigPath, "Thumbnail Scale Type", "9")
        End Select

        ' Falls back to "1" when neither sync button is checked, so this key is always written.
        Select Case True
            Case rdoDISP_FILE_SYNC_OPTION_1.Checked
                WriteConfig(c_ProjectConfigPath, "File Disp Sync", "1")
            Case rdoDISP_FILE_SYNC_OPTION_2.Checked
                WriteConfig(c_ProjectConfigPath, "File Disp Sync", "2")
            Case Else
                WriteConfig(c_ProjectConfigPath, "File Disp Sync", "1")
        End Select

        If chkDISP_LAST_FILE_MARK.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Disp Last File Mark", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Disp Last File Mark", "false")
        End If
        If chkDISP_OBJECT_NAME.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Disp Object Name", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Disp Object Name", "false")
        End If
        If chkDISP_IMAGE_FILENAME.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Disp Image FileName", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Disp Image FileName", "false")
        End If
        If chkDISP_IMAGE_SIZE.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Disp Image Size", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Disp Image Size", "false")
        End If
        If chkDISP_IMAGE_TAGINFO.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Disp Image TagInfo", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Disp Image TagInfo", "false")
        End If
        If chkDISP_IMAGE_PRIORITY.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Disp Image Priority", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Disp Image Priority", "false")
        End If

        ' These view-mode flags are written here. Two of them, together with chkUSE_LCM, are
        ' compared against their Tags near the end to decide on a reload.
        If chkUSE_VIEWMODE_XB_THUMBNAIL.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Use ViewMode XB Thumbnail", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Use ViewMode XB Thumbnail", "false")
        End If
        If chkUSE_VIEWMODE_WIN_DETAIL.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Use ViewMode Win Detail", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Use ViewMode Win Detail", "false")
        End If
        If chkUSE_VIEWMODE_WIN_TILE.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Use ViewMode Win Tile", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Use ViewMode Win Tile", "false")
        End If

        '20150414158 --------------------------------------------------------
        Dim strTHUMBNAIL_BITMAP_MEMORY As String
        ' The previous value must be read before the write below replaces it. It decides whether a
        ' change of bitmap memory mode sets c_ProjectReload.
        strTHUMBNAIL_BITMAP_MEMORY = ReadConfig(c_ProjectConfigPath, "Thumbnail Bitmap Memory")
        If rdoTHUMBNAIL_BITMAP_MEMORY_1.Checked = True Then
            ' "true" counts as equal to "yes", and "false" as equal to "no_item", so a file
            ' holding either older word does not trigger a reload when the matching button is
            ' chosen. For example, a stored "true" with button 1 gives no reload and is rewritten
            ' as "yes". A stored "no_all" with button 1 sets the flag.
            If strTHUMBNAIL_BITMAP_MEMORY <> "true" And strTHUMBNAIL_BITMAP_MEMORY <> "yes" Then
                c_ProjectReload = True
            End If
            WriteConfig(c_ProjectConfigPath, "Thumbnail Bitmap Memory", "yes")
        ElseIf rdoTHUMBNAIL_BITMAP_MEMORY_2.Checked = True Then
            If strTHUMBNAIL_BITMAP_MEMORY <> "false" And strTHUMBNAIL_BITMAP_MEMORY <> "no_item" Then
                c_ProjectReload = True
            End If
            WriteConfig(c_ProjectConfigPath, "Thumbnail Bitmap Memory", "no_item")
        ElseIf rdoTHUMBNAIL_BITMAP_MEMORY_3.Checked = True Then
            ' Only "no_all" counts as unchanged for the third button. If none of the three buttons
            ' is checked, nothing is compared or written and the flag is untouched.
            If strTHUMBNAIL_BITMAP_MEMORY <> "no_all" Then
                c_ProjectReload = True
            End If
            WriteConfig(c_ProjectConfigPath, "Thumbnail Bitmap Memory", "no_all")
        End If
        '-----------------------------------------------------------------------

        Select Case True
            Case rdoFOLDER_CATALOG_CRT_OPT1.Checked
                WriteConfig(c_ProjectConfigPath, "Folder Catalog Create Option", "1")
            Case rdoFOLDER_CATALOG_CRT_OPT2.Checked
                WriteConfig(c_ProjectConfigPath, "Folder Catalog Create Option", "2")
            Case rdoFOLDER_CATALOG_CRT_OPT3.Checked
                WriteConfig(c_ProjectConfigPath, "Folder Catalog Create Option", "3")
        End Select

        Select Case True
            Case rdoFOLDER_THUMBNAIL_OPT1.Checked
                WriteConfig(c_ProjectConfigPath, "Folder Thumbnail Create Option", "1")
            Case rdoFOLDER_THUMBNAIL_OPT2.Checked
                WriteConfig(c_ProjectConfigPath, "Folder Thumbnail Create Option", "2")
        End Select

        If chkFOLDER_CATALOG_HIDE.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Folder Catalog Hide Option", "1")
        Else
            WriteConfig(c_ProjectConfigPath, "Folder Catalog Hide Option", "0")
        End If

        If chkUSE_LCM.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Use LCM", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Use LCM", "false")
        End If

        If chkUSE_PROJECT_FILTER.Checked = True Then
            WriteConfig(c_ProjectConfigPath, "Use Project Filter", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Use Project Filter", "false")
        End If

        ' The album context codes are "1" to "3". With none checked, the key is left unchanged.
        Select Case True
            Case rdoCTX_ALBUM_OPT_1.Checked
                WriteConfig(c_ProjectConfigPath, "Context Option Album Disp Flg", "1")
            Case rdoCTX_ALBUM_OPT_2.Checked
                WriteConfig(c_ProjectConfigPath, "Context Option Album Disp Flg", "2")
            Case rdoCTX_ALBUM_OPT_3.Checked
                WriteConfig(c_ProjectConfigPath, "Context Option Album Disp Flg", "3")
        End Select

        If chkCTX_ALBUM_OPT_1.Checked Then
            WriteConfig(c_ProjectConfigPath, "Context Option Album Disp Group Flg", "true")
        Else
            WriteConfig(c_ProjectConfigPath, "Context Option Album Disp Group Flg", "false")
        End If

        '20160426
        If chkUSE_VIEWMODE_WIN_DETAIL.Tag <> chkUSE_VIEWMODE_WIN_DETAIL.Checked.ToString Then
            ' Each Tag is compared with the box's current state as text, where Boolean.ToString
            ' gives "True" or "False". The flag is raised when the Tag text differs from the state
            ' now shown. Tag is an Object, and Option Strict Off lets this comparison run
            ' late-bound.
            c_ProjectReload = True
        End If
        If chkUSE_VIEWMODE_WIN_TILE.Tag <> chkUSE_VIEWMODE_WIN_TILE.Checked.ToString Then
            c_ProjectReload = True
        End If
        ' This handler only ever sets c_ProjectReload to True and never clears it. A True set by
        ' the bitmap memory check above therefore survives even when these three boxes are
        ' unchanged.
        If chkUSE_LCM.Tag <> chkUSE_LCM.Checked.ToString Then
            c_ProjectReload = True
        End If

        Me.Cursor = Cursors.Default
        ' DialogResult is set before Close, so a caller using ShowDialog receives OK only on this
        ' path. The early returns above leave the dialog open instead.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
