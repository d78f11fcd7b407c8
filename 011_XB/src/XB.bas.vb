Imports System.Media
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports csCore
Imports csView

Imports System.Runtime.CompilerServices
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports System.ComponentModel.Design
Imports csCore.Lib.Images
Imports csCore.Enums
Imports csCore.Forms
Imports csCore.Controls
Partial Public Class XB
    Inherits csXBForm
#Region "■Method"
    '------------------------------------------------------------------------------------------
    '　メソッド：コード自動生成系
    '------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("アルバム")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("タグ")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("キュー")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("キーワード")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ゴミ箱")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XB))
        '
        'cobDISPFILEKEYWORD
        '
        Me.cobDISPFILEKEYWORD.Size = New System.Drawing.Size(209, 20)
        Me.cobDISPFILEKEYWORD.TabIndex = 21
        '
        'stpTAG
        '
        Me.stpTAG.Controls.Add(Me.lstDISPFILETAG)
        Me.stpTAG.Controls.Add(Me.cobDISPFILETAG)
        Me.stpTAG.Controls.Add(Me.cmdDISPFILEEXEC)
        Me.stpTAG.Controls.Add(Me.cmdDISPFILEBACK)
        Me.stpTAG.DetailHeight = 332
        Me.stpTAG.HeaderBackColor = System.Drawing.Color.Empty
        Me.stpTAG.HeaderBorderColor = System.Drawing.Color.Empty
        Me.stpTAG.HeaderHeight = 20
        Me.stpTAG.Location = New System.Drawing.Point(6, 20)
        Me.stpTAG.Margin = New System.Windows.Forms.Padding(0)
        Me.stpTAG.Name = "stpTAG"
        Me.stpTAG.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.stpTAG.ShowDetail = False
        Me.stpTAG.Size = New System.Drawing.Size(218, 21)
        Me.stpTAG.TabIndex = 22
        Me.stpTAG.Text = "タグ"
        '
        'lstDISPFILETAG
        '
        Me.lstDISPFILETAG.CheckOnClick = True
        Me.lstDISPFILETAG.FormattingEnabled = True
        Me.lstDISPFILETAG.Location = New System.Drawing.Point(3, 47)
        Me.lstDISPFILETAG.Name = "lstDISPFILETAG"
        Me.lstDISPFILETAG.Size = New System.Drawing.Size(211, 256)
        Me.lstDISPFILETAG.Sorted = True
        Me.lstDISPFILETAG.TabIndex = 3
        '
        'cobDISPFILETAG
        '
        Me.cobDISPFILETAG.FormattingEnabled = True
        Me.cobDISPFILETAG.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.cobDISPFILETAG.Location = New System.Drawing.Point(4, 25)
        Me.cobDISPFILETAG.Name = "cobDISPFILETAG"
        Me.cobDISPFILETAG.Size = New System.Drawing.Size(210, 20)
        Me.cobDISPFILETAG.TabIndex = 2
        '
        'cmdDISPFILEEXEC
        '
        Me.cmdDISPFILEEXEC.Location = New System.Drawing.Point(3, 306)
        Me.cmdDISPFILEEXEC.Name = "cmdDISPFILEEXEC"
        Me.cmdDISPFILEEXEC.Size = New System.Drawing.Size(143, 23)
        Me.cmdDISPFILEEXEC.TabIndex = 13
        Me.cmdDISPFILEEXEC.Text = "適用"
        Me.cmdDISPFILEEXEC.UseVisualStyleBackColor = True
        '
        'cmdDISPFILEBACK
        '
        Me.cmdDISPFILEBACK.Location = New System.Drawing.Point(149, 306)
        Me.cmdDISPFILEBACK.Name = "cmdDISPFILEBACK"
        Me.cmdDISPFILEBACK.Size = New System.Drawing.Size(65, 23)
        Me.cmdDISPFILEBACK.TabIndex = 14
        Me.cmdDISPFILEBACK.Text = "元に戻す"
        Me.cmdDISPFILEBACK.UseVisualStyleBackColor = True
        '
        'StripContainer10
        '
        Me.StripContainer10.Controls.Add(Me.StripContainer14)
        Me.StripContainer10.Controls.Add(Me.StripContainer13)
        Me.StripContainer10.DetailHeight = 65
        Me.StripContainer10.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer10.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer10.HeaderHeight = 20
        Me.StripContainer10.Location = New System.Drawing.Point(0, 116)
        Me.StripContainer10.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.StripContainer10.Name = "StripContainer10"
        Me.StripContainer10.Padding = New System.Windows.Forms.Padding(0, 20, 0, 3)
        Me.StripContainer10.Size = New System.Drawing.Size(224, 65)
        Me.StripContainer10.TabIndex = 27
        Me.StripContainer10.Text = "編集"
        '
        'StripContainer14
        '
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_RESET_5)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_RESET_4)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_RESET_3)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_RESET_2)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_RESET_1)
        Me.StripContainer14.Controls.Add(Me.lblSELECTSTACK_CNT_5)
        Me.StripContainer14.Controls.Add(Me.lblSELECTSTACK_CNT_4)
        Me.StripContainer14.Controls.Add(Me.lblSELECTSTACK_CNT_3)
        Me.StripContainer14.Controls.Add(Me.lblSELECTSTACK_CNT_2)
        Me.StripContainer14.Controls.Add(Me.lblSELECTSTACK_CNT_1)
        Me.StripContainer14.Controls.Add(Me.Button2)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_5)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_4)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_3)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_2)
        Me.StripContainer14.Controls.Add(Me.cmdSELECTSTACK_1)
        Me.StripContainer14.DetailHeight = 174
        Me.StripContainer14.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer14.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer14.HeaderHeight = 20
        Me.StripContainer14.Location = New System.Drawing.Point(6, 20)
        Me.StripContainer14.Margin = New System.Windows.Forms.Padding(0)
        Me.StripContainer14.Name = "StripContainer14"
        Me.StripContainer14.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer14.ShowDetail = False
        Me.StripContainer14.Size = New System.Drawing.Size(218, 21)
        Me.StripContainer14.TabIndex = 22
        Me.StripContainer14.Text = "選択スタック"
        '
        'cmdSELECTSTACK_RESET_5
        '
        Me.cmdSELECTSTACK_RESET_5.Location = New System.Drawing.Point(163, 121)
        Me.cmdSELECTSTACK_RESET_5.Name = "cmdSELECTSTACK_RESET_5"
        Me.cmdSELECTSTACK_RESET_5.Size = New System.Drawing.Size(51, 23)
        Me.cmdSELECTSTACK_RESET_5.TabIndex = 19
        Me.cmdSELECTSTACK_RESET_5.Text = "リセット"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_RESET_5, "選択スタック1")
        Me.cmdSELECTSTACK_RESET_5.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_RESET_4
        '
        Me.cmdSELECTSTACK_RESET_4.Location = New System.Drawing.Point(163, 96)
        Me.cmdSELECTSTACK_RESET_4.Name = "cmdSELECTSTACK_RESET_4"
        Me.cmdSELECTSTACK_RESET_4.Size = New System.Drawing.Size(51, 23)
        Me.cmdSELECTSTACK_RESET_4.TabIndex = 18
        Me.cmdSELECTSTACK_RESET_4.Text = "リセット"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_RESET_4, "選択スタック1")
        Me.cmdSELECTSTACK_RESET_4.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_RESET_3
        '
        Me.cmdSELECTSTACK_RESET_3.Location = New System.Drawing.Point(163, 72)
        Me.cmdSELECTSTACK_RESET_3.Name = "cmdSELECTSTACK_RESET_3"
        Me.cmdSELECTSTACK_RESET_3.Size = New System.Drawing.Size(51, 23)
        Me.cmdSELECTSTACK_RESET_3.TabIndex = 17
        Me.cmdSELECTSTACK_RESET_3.Text = "リセット"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_RESET_3, "選択スタック1")
        Me.cmdSELECTSTACK_RESET_3.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_RESET_2
        '
        Me.cmdSELECTSTACK_RESET_2.Location = New System.Drawing.Point(163, 47)
        Me.cmdSELECTSTACK_RESET_2.Name = "cmdSELECTSTACK_RESET_2"
        Me.cmdSELECTSTACK_RESET_2.Size = New System.Drawing.Size(51, 23)
        Me.cmdSELECTSTACK_RESET_2.TabIndex = 16
        Me.cmdSELECTSTACK_RESET_2.Text = "リセット"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_RESET_2, "選択スタック1")
        Me.cmdSELECTSTACK_RESET_2.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_RESET_1
        '
        Me.cmdSELECTSTACK_RESET_1.Location = New System.Drawing.Point(163, 22)
        Me.cmdSELECTSTACK_RESET_1.Name = "cmdSELECTSTACK_RESET_1"
        Me.cmdSELECTSTACK_RESET_1.Size = New System.Drawing.Size(51, 23)
        Me.cmdSELECTSTACK_RESET_1.TabIndex = 15
        Me.cmdSELECTSTACK_RESET_1.Text = "リセット"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_RESET_1, "選択スタック1")
        Me.cmdSELECTSTACK_RESET_1.UseVisualStyleBackColor = True
        '
        'lblSELECTSTACK_CNT_5
        '
        Me.lblSELECTSTACK_CNT_5.Location = New System.Drawing.Point(118, 123)
        Me.lblSELECTSTACK_CNT_5.Name = "lblSELECTSTACK_CNT_5"
        Me.lblSELECTSTACK_CNT_5.Size = New System.Drawing.Size(44, 22)
        Me.lblSELECTSTACK_CNT_5.TabIndex = 14
        Me.lblSELECTSTACK_CNT_5.Text = "(9,999)"
        Me.lblSELECTSTACK_CNT_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSELECTSTACK_CNT_4
        '
        Me.lblSELECTSTACK_CNT_4.Location = New System.Drawing.Point(118, 98)
        Me.lblSELECTSTACK_CNT_4.Name = "lblSELECTSTACK_CNT_4"
        Me.lblSELECTSTACK_CNT_4.Size = New System.Drawing.Size(44, 22)
        Me.lblSELECTSTACK_CNT_4.TabIndex = 13
        Me.lblSELECTSTACK_CNT_4.Text = "(9,999)"
        Me.lblSELECTSTACK_CNT_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSELECTSTACK_CNT_3
        '
        Me.lblSELECTSTACK_CNT_3.Location = New System.Drawing.Point(118, 73)
        Me.lblSELECTSTACK_CNT_3.Name = "lblSELECTSTACK_CNT_3"
        Me.lblSELECTSTACK_CNT_3.Size = New System.Drawing.Size(44, 22)
        Me.lblSELECTSTACK_CNT_3.TabIndex = 12
        Me.lblSELECTSTACK_CNT_3.Text = "(9,999)"
        Me.lblSELECTSTACK_CNT_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSELECTSTACK_CNT_2
        '
        Me.lblSELECTSTACK_CNT_2.Location = New System.Drawing.Point(118, 47)
        Me.lblSELECTSTACK_CNT_2.Name = "lblSELECTSTACK_CNT_2"
        Me.lblSELECTSTACK_CNT_2.Size = New System.Drawing.Size(44, 22)
        Me.lblSELECTSTACK_CNT_2.TabIndex = 11
        Me.lblSELECTSTACK_CNT_2.Text = "(9,999)"
        Me.lblSELECTSTACK_CNT_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSELECTSTACK_CNT_1
        '
        Me.lblSELECTSTACK_CNT_1.Location = New System.Drawing.Point(118, 23)
        Me.lblSELECTSTACK_CNT_1.Name = "lblSELECTSTACK_CNT_1"
        Me.lblSELECTSTACK_CNT_1.Size = New System.Drawing.Size(44, 22)
        Me.lblSELECTSTACK_CNT_1.TabIndex = 10
        Me.lblSELECTSTACK_CNT_1.Text = "(9,999)"
        Me.lblSELECTSTACK_CNT_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(4, 147)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(111, 23)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "名称変更"
        Me.ttpMSG.SetToolTip(Me.Button2, "選択スタック5")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_5
        '
        Me.cmdSELECTSTACK_5.Location = New System.Drawing.Point(4, 122)
        Me.cmdSELECTSTACK_5.Name = "cmdSELECTSTACK_5"
        Me.cmdSELECTSTACK_5.Size = New System.Drawing.Size(111, 23)
        Me.cmdSELECTSTACK_5.TabIndex = 8
        Me.cmdSELECTSTACK_5.Text = "選択スタック5"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_5, "選択スタック5")
        Me.cmdSELECTSTACK_5.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_4
        '
        Me.cmdSELECTSTACK_4.Location = New System.Drawing.Point(4, 97)
        Me.cmdSELECTSTACK_4.Name = "cmdSELECTSTACK_4"
        Me.cmdSELECTSTACK_4.Size = New System.Drawing.Size(111, 23)
        Me.cmdSELECTSTACK_4.TabIndex = 7
        Me.cmdSELECTSTACK_4.Text = "選択スタック4"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_4, "選択スタック4")
        Me.cmdSELECTSTACK_4.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_3
        '
        Me.cmdSELECTSTACK_3.Location = New System.Drawing.Point(4, 72)
        Me.cmdSELECTSTACK_3.Name = "cmdSELECTSTACK_3"
        Me.cmdSELECTSTACK_3.Size = New System.Drawing.Size(111, 23)
        Me.cmdSELECTSTACK_3.TabIndex = 6
        Me.cmdSELECTSTACK_3.Text = "選択スタック3"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_3, "選択スタック3")
        Me.cmdSELECTSTACK_3.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_2
        '
        Me.cmdSELECTSTACK_2.Location = New System.Drawing.Point(4, 47)
        Me.cmdSELECTSTACK_2.Name = "cmdSELECTSTACK_2"
        Me.cmdSELECTSTACK_2.Size = New System.Drawing.Size(111, 23)
        Me.cmdSELECTSTACK_2.TabIndex = 5
        Me.cmdSELECTSTACK_2.Text = "選択スタック2"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_2, "選択スタック2")
        Me.cmdSELECTSTACK_2.UseVisualStyleBackColor = True
        '
        'cmdSELECTSTACK_1
        '
        Me.cmdSELECTSTACK_1.Location = New System.Drawing.Point(4, 22)
        Me.cmdSELECTSTACK_1.Name = "cmdSELECTSTACK_1"
        Me.cmdSELECTSTACK_1.Size = New System.Drawing.Size(111, 23)
        Me.cmdSELECTSTACK_1.TabIndex = 4
        Me.cmdSELECTSTACK_1.Text = "選択スタック1"
        Me.ttpMSG.SetToolTip(Me.cmdSELECTSTACK_1, "選択スタック1")
        Me.cmdSELECTSTACK_1.UseVisualStyleBackColor = True
        '
        'StripContainer13
        '
        Me.StripContainer13.Controls.Add(Me.cmdSPECIFIEDFILENAME_SELECT)
        Me.StripContainer13.Controls.Add(Me.cmdDUPLICATEFILE_SELECT)
        Me.StripContainer13.Controls.Add(Me.cmdSPECIFIEDFILETAG_SELECT)
        Me.StripContainer13.DetailHeight = 102
        Me.StripContainer13.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer13.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer13.HeaderHeight = 20
        Me.StripContainer13.Location = New System.Drawing.Point(6, 42)
        Me.StripContainer13.Margin = New System.Windows.Forms.Padding(0)
        Me.StripContainer13.Name = "StripContainer13"
        Me.StripContainer13.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer13.ShowDetail = False
        Me.StripContainer13.Size = New System.Drawing.Size(218, 21)
        Me.StripContainer13.TabIndex = 23
        Me.StripContainer13.Text = "特殊選択"
        '
        'cmdSPECIFIEDFILENAME_SELECT
        '
        Me.cmdSPECIFIEDFILENAME_SELECT.Location = New System.Drawing.Point(5, 21)
        Me.cmdSPECIFIEDFILENAME_SELECT.Name = "cmdSPECIFIEDFILENAME_SELECT"
        Me.cmdSPECIFIEDFILENAME_SELECT.Size = New System.Drawing.Size(135, 23)
        Me.cmdSPECIFIEDFILENAME_SELECT.TabIndex = 3
        Me.cmdSPECIFIEDFILENAME_SELECT.Text = "ファイル名曖昧指定選択"
        Me.ttpMSG.SetToolTip(Me.cmdSPECIFIEDFILENAME_SELECT, "ファイル名曖昧指定選択")
        Me.cmdSPECIFIEDFILENAME_SELECT.UseVisualStyleBackColor = True
        '
        'cmdDUPLICATEFILE_SELECT
        '
        Me.cmdDUPLICATEFILE_SELECT.Location = New System.Drawing.Point(5, 73)
        Me.cmdDUPLICATEFILE_SELECT.Name = "cmdDUPLICATEFILE_SELECT"
        Me.cmdDUPLICATEFILE_SELECT.Size = New System.Drawing.Size(135, 23)
        Me.cmdDUPLICATEFILE_SELECT.TabIndex = 5
        Me.cmdDUPLICATEFILE_SELECT.Text = "重複ファイル選択"
        Me.ttpMSG.SetToolTip(Me.cmdDUPLICATEFILE_SELECT, "重複ファイル選択")
        Me.cmdDUPLICATEFILE_SELECT.UseVisualStyleBackColor = True
        '
        'cmdSPECIFIEDFILETAG_SELECT
        '
        Me.cmdSPECIFIEDFILETAG_SELECT.Location = New System.Drawing.Point(5, 47)
        Me.cmdSPECIFIEDFILETAG_SELECT.Name = "cmdSPECIFIEDFILETAG_SELECT"
        Me.cmdSPECIFIEDFILETAG_SELECT.Size = New System.Drawing.Size(135, 23)
        Me.cmdSPECIFIEDFILETAG_SELECT.TabIndex = 4
        Me.cmdSPECIFIEDFILETAG_SELECT.Text = "指定タグ一致選択"
        Me.ttpMSG.SetToolTip(Me.cmdSPECIFIEDFILETAG_SELECT, "指定タグ一致選択")
        Me.cmdSPECIFIEDFILETAG_SELECT.UseVisualStyleBackColor = True
        '
        'pnlMAIN
        '
        Me.pnlMAIN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlMAIN.Controls.Add(Me.tabLIBRARY)
        Me.pnlMAIN.Location = New System.Drawing.Point(0, 74)
        Me.pnlMAIN.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMAIN.Name = "pnlMAIN"
        Me.TableLayoutPanel3.SetRowSpan(Me.pnlMAIN, 3)
        Me.pnlMAIN.Size = New System.Drawing.Size(263, 363)
        Me.pnlMAIN.TabIndex = 8
        '
        'tabLIBRARY
        '
        Me.tabLIBRARY.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabLIBRARY.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabLIBRARY.ControlColor = System.Drawing.SystemColors.Control
        Me.tabLIBRARY.Controls.Add(Me.tapLIBRALY)
        Me.tabLIBRARY.Controls.Add(Me.tapTAGS)
        Me.tabLIBRARY.Controls.Add(Me.tapEXPLORER)
        Me.tabLIBRARY.Controls.Add(Me.tapMINIALBUM)
        Me.tabLIBRARY.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabLIBRARY.ItemSize = New System.Drawing.Size(60, 22)
        Me.tabLIBRARY.Location = New System.Drawing.Point(0, 0)
        Me.tabLIBRARY.Margin = New System.Windows.Forms.Padding(0)
        Me.tabLIBRARY.Multiline = True
        Me.tabLIBRARY.Name = "tabLIBRARY"
        Me.tabLIBRARY.SelectedIndex = 0
        Me.tabLIBRARY.Size = New System.Drawing.Size(262, 362)
        Me.tabLIBRARY.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabLIBRARY.TabBackColor = System.Drawing.Color.Gray
        Me.tabLIBRARY.TabForeColor = System.Drawing.Color.Red
        Me.tabLIBRARY.TabIndex = 5
        '
        'tapLIBRALY
        '
        Me.tapLIBRALY.Controls.Add(Me.grpLIBRARY)
        Me.tapLIBRALY.Controls.Add(Me.grpOBJECT_VIEW)
        Me.tapLIBRALY.Location = New System.Drawing.Point(4, 51)
        Me.tapLIBRALY.Margin = New System.Windows.Forms.Padding(0)
        Me.tapLIBRALY.Name = "tapLIBRALY"
        Me.tapLIBRALY.Size = New System.Drawing.Size(254, 307)
        Me.tapLIBRALY.TabIndex = 0
        Me.tapLIBRALY.Text = "ライブラリ"
        Me.tapLIBRALY.UseVisualStyleBackColor = True
        '
        'grpLIBRARY
        '
        Me.grpLIBRARY.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLIBRARY.Controls.Add(Me.trvLIBRARY)
        Me.grpLIBRARY.Location = New System.Drawing.Point(5, 3)
        Me.grpLIBRARY.Name = "grpLIBRARY"
        Me.grpLIBRARY.Size = New System.Drawing.Size(246, 200)
        Me.grpLIBRARY.TabIndex = 2
        Me.grpLIBRARY.TabStop = False
        Me.grpLIBRARY.Text = "ライブラリ"
        '
        'trvLIBRARY
        '
        Me.trvLIBRARY.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvLIBRARY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvLIBRARY.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.trvLIBRARY.HideSelection = False
        Me.trvLIBRARY.ItemHeight = 32
        Me.trvLIBRARY.Location = New System.Drawing.Point(7, 19)
        Me.trvLIBRARY.Name = "trvLIBRARY"
        TreeNode1.Name = "ノード0"
        TreeNode1.Text = "アルバム"
        TreeNode2.Name = "ノード2"
        TreeNode2.Text = "タグ"
        TreeNode3.Name = "ノード0"
        TreeNode3.Text = "キュー"
        TreeNode4.Name = "ノード3"
        TreeNode4.Text = "キーワード"
        TreeNode5.Name = "ノード0"
        TreeNode5.Text = "ゴミ箱"
        Me.trvLIBRARY.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Me.trvLIBRARY.ShowPlusMinus = False
        Me.trvLIBRARY.Size = New System.Drawing.Size(233, 168)
        Me.trvLIBRARY.TabIndex = 0
        '
        'grpOBJECT_VIEW
        '
        Me.grpOBJECT_VIEW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOBJECT_VIEW.Controls.Add(Me.lblOBJECTVIEW_COUNT)
        Me.grpOBJECT_VIEW.Controls.Add(Me.lblOBJECTVIEW_NAME)
        Me.grpOBJECT_VIEW.Controls.Add(Me.Label11)
        Me.grpOBJECT_VIEW.Controls.Add(Me.Label16)
        Me.grpOBJECT_VIEW.Controls.Add(Me.pnlOBJECT)
        Me.grpOBJECT_VIEW.Location = New System.Drawing.Point(5, 209)
        Me.grpOBJECT_VIEW.Name = "grpOBJECT_VIEW"
        Me.grpOBJECT_VIEW.Size = New System.Drawing.Size(246, 254)
        Me.grpOBJECT_VIEW.TabIndex = 1
        Me.grpOBJECT_VIEW.TabStop = False
        Me.grpOBJECT_VIEW.Text = "オブジェクトビュー"
        '
        'lblOBJECTVIEW_COUNT
        '
        Me.lblOBJECTVIEW_COUNT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOBJECTVIEW_COUNT.Location = New System.Drawing.Point(72, 231)
        Me.lblOBJECTVIEW_COUNT.Name = "lblOBJECTVIEW_COUNT"
        Me.lblOBJECTVIEW_COUNT.Size = New System.Drawing.Size(161, 19)
        Me.lblOBJECTVIEW_COUNT.TabIndex = 24
        Me.lblOBJECTVIEW_COUNT.Text = "名前"
        Me.lblOBJECTVIEW_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOBJECTVIEW_NAME
        '
        Me.lblOBJECTVIEW_NAME.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOBJECTVIEW_NAME.Location = New System.Drawing.Point(72, 194)
        Me.lblOBJECTVIEW_NAME.Name = "lblOBJECTVIEW_NAME"
        Me.lblOBJECTVIEW_NAME.Size = New System.Drawing.Size(161, 32)
        Me.lblOBJECTVIEW_NAME.TabIndex = 23
        Me.lblOBJECTVIEW_NAME.Text = "名前"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(11, 231)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 19)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "ファイル数"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(11, 194)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 19)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "名前"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOBJECT
        '
        Me.pnlOBJECT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOBJECT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOBJECT.Location = New System.Drawing.Point(13, 20)
        Me.pnlOBJECT.Name = "pnlOBJECT"
        Me.pnlOBJECT.Size = New System.Drawing.Size(220, 161)
        Me.pnlOBJECT.TabIndex = 0
        '
        'tapTAGS
        '
        Me.tapTAGS.Controls.Add(Me.tabTAG)
        Me.tapTAGS.Location = New System.Drawing.Point(4, 51)
        Me.tapTAGS.Margin = New System.Windows.Forms.Padding(0)
        Me.tapTAGS.Name = "tapTAGS"
        Me.tapTAGS.Size = New System.Drawing.Size(254, 307)
        Me.tapTAGS.TabIndex = 2
        Me.tapTAGS.Text = "タグ"
        Me.tapTAGS.UseVisualStyleBackColor = True
        '
        'tabTAG
        '
        Me.tabTAG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabTAG.ControlColor = System.Drawing.SystemColors.Control
        Me.tabTAG.Controls.Add(Me.tapTAG_TREE)
        Me.tabTAG.Controls.Add(Me.tapTAG_LIST)
        Me.tabTAG.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabTAG.ItemSize = New System.Drawing.Size(120, 18)
        Me.tabTAG.Location = New System.Drawing.Point(2, 1)
        Me.tabTAG.Multiline = True
        Me.tabTAG.Name = "tabTAG"
        Me.tabTAG.SelectedIndex = 0
        Me.tabTAG.Size = New System.Drawing.Size(251, 501)
        Me.tabTAG.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabTAG.TabBackColor = System.Drawing.Color.Gray
        Me.tabTAG.TabForeColor = System.Drawing.Color.Red
        Me.tabTAG.TabIndex = 0
        '
        'tapTAG_TREE
        '
        Me.tapTAG_TREE.Controls.Add(Me.cmdTAGTREECLEAR)
        Me.tapTAG_TREE.Controls.Add(Me.trvTAGTREE)
        Me.tapTAG_TREE.Location = New System.Drawing.Point(4, 22)
        Me.tapTAG_TREE.Name = "tapTAG_TREE"
        Me.tapTAG_TREE.Padding = New System.Windows.Forms.Padding(3)
        Me.tapTAG_TREE.Size = New System.Drawing.Size(243, 475)
        Me.tapTAG_TREE.TabIndex = 1
        Me.tapTAG_TREE.Text = "ツリー"
        Me.tapTAG_TREE.UseVisualStyleBackColor = True
        '
        'cmdTAGTREECLEAR
        '
        Me.cmdTAGTREECLEAR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTAGTREECLEAR.Location = New System.Drawing.Point(6, 3)
        Me.cmdTAGTREECLEAR.Name = "cmdTAGTREECLEAR"
        Me.cmdTAGTREECLEAR.Size = New System.Drawing.Size(75, 23)
        Me.cmdTAGTREECLEAR.TabIndex = 1
        Me.cmdTAGTREECLEAR.Text = "初期化"
        Me.ttpMSG.SetToolTip(Me.cmdTAGTREECLEAR, "タグツリーの初期化")
        Me.cmdTAGTREECLEAR.UseVisualStyleBackColor = True
        '
        'trvTAGTREE
        '
        Me.trvTAGTREE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.trvTAGTREE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.trvTAGTREE.HideSelection = False
        Me.trvTAGTREE.Location = New System.Drawing.Point(6, 30)
        Me.trvTAGTREE.Name = "trvTAGTREE"
        Me.trvTAGTREE.Size = New System.Drawing.Size(231, 439)
        Me.trvTAGTREE.TabIndex = 0
        Me.ttpMSG.SetToolTip(Me.trvTAGTREE, "タグ情報一覧" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(クリックで展開)")
        '
        'tapTAG_LIST
        '
        Me.tapTAG_LIST.Controls.Add(Me.cmdTAG_LIST_CLEAR)
        Me.tapTAG_LIST.Controls.Add(Me.ListBox2)
        Me.tapTAG_LIST.Controls.Add(Me.ListBox1)
        Me.tapTAG_LIST.Location = New System.Drawing.Point(4, 22)
        Me.tapTAG_LIST.Name = "tapTAG_LIST"
        Me.tapTAG_LIST.Size = New System.Drawing.Size(243, 475)
        Me.tapTAG_LIST.TabIndex = 2
        Me.tapTAG_LIST.Text = "リスト"
        Me.tapTAG_LIST.UseVisualStyleBackColor = True
        '
        'cmdTAG_LIST_CLEAR
        '
        Me.cmdTAG_LIST_CLEAR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTAG_LIST_CLEAR.Location = New System.Drawing.Point(6, 3)
        Me.cmdTAG_LIST_CLEAR.Name = "cmdTAG_LIST_CLEAR"
        Me.cmdTAG_LIST_CLEAR.Size = New System.Drawing.Size(75, 23)
        Me.cmdTAG_LIST_CLEAR.TabIndex = 2
        Me.cmdTAG_LIST_CLEAR.Text = "初期化"
        Me.ttpMSG.SetToolTip(Me.cmdTAG_LIST_CLEAR, "タグリストの初期化")
        Me.cmdTAG_LIST_CLEAR.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(6, 184)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(231, 280)
        Me.ListBox2.TabIndex = 1
        Me.ttpMSG.SetToolTip(Me.ListBox2, "タグ情報一覧" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(クリックで選択)")
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(6, 30)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(231, 148)
        Me.ListBox1.TabIndex = 0
        Me.ttpMSG.SetToolTip(Me.ListBox1, "選択タグ一覧" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(クリックで解除)")
        '
        'tapEXPLORER
        '
        Me.tapEXPLORER.Controls.Add(Me.Button1)
        Me.tapEXPLORER.Controls.Add(Me.trvEXPLORER)
        Me.tapEXPLORER.Location = New System.Drawing.Point(4, 51)
        Me.tapEXPLORER.Name = "tapEXPLORER"
        Me.tapEXPLORER.Size = New System.Drawing.Size(254, 307)
        Me.tapEXPLORER.TabIndex = 4
        Me.tapEXPLORER.Text = "フォルダ"
        Me.tapEXPLORER.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 21)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "更新"
        Me.ttpMSG.SetToolTip(Me.Button1, "タグツリーの初期化")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'trvEXPLORER
        '
        Me.trvEXPLORER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.trvEXPLORER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvEXPLORER.Enabled = False
        Me.trvEXPLORER.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.trvEXPLORER.HideSelection = False
        Me.trvEXPLORER.Indent = 14
        Me.trvEXPLORER.Location = New System.Drawing.Point(3, 24)
        Me.trvEXPLORER.Name = "trvEXPLORER"
        Me.trvEXPLORER.Size = New System.Drawing.Size(248, 478)
        Me.trvEXPLORER.TabIndex = 2
        '
        'tapMINIALBUM
        '
        Me.tapMINIALBUM.Controls.Add(Me.cmdMASETTING)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMACONFIG)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMOVEDOWN3)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMOVEUP3)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMINIALBUMCOPY)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMOVEDOWN2)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMOVEUP2)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMOVEDOWN)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMOVEUP)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMINIALBUMUPD)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMINIALBUMDEL)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAMINIALBUMCRT)
        Me.tapMINIALBUM.Controls.Add(Me.cmdMAFOLDERCRT)
        Me.tapMINIALBUM.Controls.Add(Me.trvMINIALBUM)
        Me.tapMINIALBUM.Location = New System.Drawing.Point(4, 51)
        Me.tapMINIALBUM.Name = "tapMINIALBUM"
        Me.tapMINIALBUM.Size = New System.Drawing.Size(254, 307)
        Me.tapMINIALBUM.TabIndex = 3
        Me.tapMINIALBUM.Text = "ミニアルバム"
        Me.tapMINIALBUM.UseVisualStyleBackColor = True
        '
        'cmdMASETTING
        '
        Me.cmdMASETTING.BackColor = System.Drawing.Color.Transparent
        Me.cmdMASETTING.FlatAppearance.BorderSize = 0
        Me.cmdMASETTING.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMASETTING.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMASETTING.Image = CType(resources.GetObject("cmdMASETTING.Image"), System.Drawing.Image)
        Me.cmdMASETTING.Location = New System.Drawing.Point(4, 2)
        Me.cmdMASETTING.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMASETTING.Name = "cmdMASETTING"
        Me.cmdMASETTING.Size = New System.Drawing.Size(28, 28)
        Me.cmdMASETTING.TabIndex = 27
        Me.ttpMSG.SetToolTip(Me.cmdMASETTING, "ミニアルバムファイルの切替")
        Me.cmdMASETTING.UseVisualStyleBackColor = False
        '
        'cmdMACONFIG
        '
        Me.cmdMACONFIG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMACONFIG.BackColor = System.Drawing.Color.Transparent
        Me.cmdMACONFIG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdMACONFIG.FlatAppearance.BorderSize = 0
        Me.cmdMACONFIG.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMACONFIG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMACONFIG.Image = CType(resources.GetObject("cmdMACONFIG.Image"), System.Drawing.Image)
        Me.cmdMACONFIG.Location = New System.Drawing.Point(222, 2)
        Me.cmdMACONFIG.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMACONFIG.Name = "cmdMACONFIG"
        Me.cmdMACONFIG.Size = New System.Drawing.Size(28, 28)
        Me.cmdMACONFIG.TabIndex = 26
        Me.ttpMSG.SetToolTip(Me.cmdMACONFIG, "ミニアルバムツリーの編集")
        Me.cmdMACONFIG.UseVisualStyleBackColor = False
        '
        'cmdMAMOVEDOWN3
        '
        Me.cmdMAMOVEDOWN3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMOVEDOWN3.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMOVEDOWN3.FlatAppearance.BorderSize = 0
        Me.cmdMAMOVEDOWN3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMOVEDOWN3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMOVEDOWN3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMAMOVEDOWN3.Image = CType(resources.GetObject("cmdMAMOVEDOWN3.Image"), System.Drawing.Image)
        Me.cmdMAMOVEDOWN3.Location = New System.Drawing.Point(222, 304)
        Me.cmdMAMOVEDOWN3.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMOVEDOWN3.Name = "cmdMAMOVEDOWN3"
        Me.cmdMAMOVEDOWN3.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMOVEDOWN3.TabIndex = 25
        Me.ttpMSG.SetToolTip(Me.cmdMAMOVEDOWN3, "一番下に移動")
        Me.cmdMAMOVEDOWN3.UseVisualStyleBackColor = False
        '
        'cmdMAMOVEUP3
        '
        Me.cmdMAMOVEUP3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMOVEUP3.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMOVEUP3.FlatAppearance.BorderSize = 0
        Me.cmdMAMOVEUP3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMOVEUP3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMOVEUP3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMAMOVEUP3.Image = CType(resources.GetObject("cmdMAMOVEUP3.Image"), System.Drawing.Image)
        Me.cmdMAMOVEUP3.Location = New System.Drawing.Point(222, 138)
        Me.cmdMAMOVEUP3.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMOVEUP3.Name = "cmdMAMOVEUP3"
        Me.cmdMAMOVEUP3.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMOVEUP3.TabIndex = 24
        Me.ttpMSG.SetToolTip(Me.cmdMAMOVEUP3, "一番上に移動")
        Me.cmdMAMOVEUP3.UseVisualStyleBackColor = False
        '
        'cmdMAMINIALBUMCOPY
        '
        Me.cmdMAMINIALBUMCOPY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMINIALBUMCOPY.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMINIALBUMCOPY.FlatAppearance.BorderSize = 0
        Me.cmdMAMINIALBUMCOPY.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMINIALBUMCOPY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMINIALBUMCOPY.Image = CType(resources.GetObject("cmdMAMINIALBUMCOPY.Image"), System.Drawing.Image)
        Me.cmdMAMINIALBUMCOPY.Location = New System.Drawing.Point(222, 75)
        Me.cmdMAMINIALBUMCOPY.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMINIALBUMCOPY.Name = "cmdMAMINIALBUMCOPY"
        Me.cmdMAMINIALBUMCOPY.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMINIALBUMCOPY.TabIndex = 23
        Me.ttpMSG.SetToolTip(Me.cmdMAMINIALBUMCOPY, "フォルダ／ミニアルバムのコピー")
        Me.cmdMAMINIALBUMCOPY.UseVisualStyleBackColor = False
        '
        'cmdMAMOVEDOWN2
        '
        Me.cmdMAMOVEDOWN2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMOVEDOWN2.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMOVEDOWN2.FlatAppearance.BorderSize = 0
        Me.cmdMAMOVEDOWN2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMOVEDOWN2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMOVEDOWN2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMAMOVEDOWN2.Image = CType(resources.GetObject("cmdMAMOVEDOWN2.Image"), System.Drawing.Image)
        Me.cmdMAMOVEDOWN2.Location = New System.Drawing.Point(222, 273)
        Me.cmdMAMOVEDOWN2.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMOVEDOWN2.Name = "cmdMAMOVEDOWN2"
        Me.cmdMAMOVEDOWN2.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMOVEDOWN2.TabIndex = 21
        Me.ttpMSG.SetToolTip(Me.cmdMAMOVEDOWN2, "下の中間に移動")
        Me.cmdMAMOVEDOWN2.UseVisualStyleBackColor = False
        '
        'cmdMAMOVEUP2
        '
        Me.cmdMAMOVEUP2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMOVEUP2.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMOVEUP2.FlatAppearance.BorderSize = 0
        Me.cmdMAMOVEUP2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMOVEUP2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMOVEUP2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMAMOVEUP2.Image = CType(resources.GetObject("cmdMAMOVEUP2.Image"), System.Drawing.Image)
        Me.cmdMAMOVEUP2.Location = New System.Drawing.Point(222, 166)
        Me.cmdMAMOVEUP2.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMOVEUP2.Name = "cmdMAMOVEUP2"
        Me.cmdMAMOVEUP2.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMOVEUP2.TabIndex = 20
        Me.ttpMSG.SetToolTip(Me.cmdMAMOVEUP2, "上の中間に移動")
        Me.cmdMAMOVEUP2.UseVisualStyleBackColor = False
        '
        'cmdMAMOVEDOWN
        '
        Me.cmdMAMOVEDOWN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMOVEDOWN.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMOVEDOWN.FlatAppearance.BorderSize = 0
        Me.cmdMAMOVEDOWN.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMOVEDOWN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMOVEDOWN.Image = CType(resources.GetObject("cmdMAMOVEDOWN.Image"), System.Drawing.Image)
        Me.cmdMAMOVEDOWN.Location = New System.Drawing.Point(222, 241)
        Me.cmdMAMOVEDOWN.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMOVEDOWN.Name = "cmdMAMOVEDOWN"
        Me.cmdMAMOVEDOWN.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMOVEDOWN.TabIndex = 19
        Me.ttpMSG.SetToolTip(Me.cmdMAMOVEDOWN, "ひとつ下に移動")
        Me.cmdMAMOVEDOWN.UseVisualStyleBackColor = False
        '
        'cmdMAMOVEUP
        '
        Me.cmdMAMOVEUP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMOVEUP.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMOVEUP.FlatAppearance.BorderSize = 0
        Me.cmdMAMOVEUP.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMOVEUP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMOVEUP.Image = CType(resources.GetObject("cmdMAMOVEUP.Image"), System.Drawing.Image)
        Me.cmdMAMOVEUP.Location = New System.Drawing.Point(222, 194)
        Me.cmdMAMOVEUP.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMOVEUP.Name = "cmdMAMOVEUP"
        Me.cmdMAMOVEUP.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMOVEUP.TabIndex = 18
        Me.ttpMSG.SetToolTip(Me.cmdMAMOVEUP, "ひとつ上に移動")
        Me.cmdMAMOVEUP.UseVisualStyleBackColor = False
        '
        'cmdMAMINIALBUMUPD
        '
        Me.cmdMAMINIALBUMUPD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMINIALBUMUPD.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMINIALBUMUPD.FlatAppearance.BorderSize = 0
        Me.cmdMAMINIALBUMUPD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMINIALBUMUPD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMINIALBUMUPD.Image = CType(resources.GetObject("cmdMAMINIALBUMUPD.Image"), System.Drawing.Image)
        Me.cmdMAMINIALBUMUPD.Location = New System.Drawing.Point(164, 2)
        Me.cmdMAMINIALBUMUPD.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMINIALBUMUPD.Name = "cmdMAMINIALBUMUPD"
        Me.cmdMAMINIALBUMUPD.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMINIALBUMUPD.TabIndex = 17
        Me.ttpMSG.SetToolTip(Me.cmdMAMINIALBUMUPD, "フォルダ／ミニアルバムの編集")
        Me.cmdMAMINIALBUMUPD.UseVisualStyleBackColor = False
        '
        'cmdMAMINIALBUMDEL
        '
        Me.cmdMAMINIALBUMDEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMAMINIALBUMDEL.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMINIALBUMDEL.FlatAppearance.BorderSize = 0
        Me.cmdMAMINIALBUMDEL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMINIALBUMDEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMINIALBUMDEL.Image = CType(resources.GetObject("cmdMAMINIALBUMDEL.Image"), System.Drawing.Image)
        Me.cmdMAMINIALBUMDEL.Location = New System.Drawing.Point(222, 390)
        Me.cmdMAMINIALBUMDEL.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMINIALBUMDEL.Name = "cmdMAMINIALBUMDEL"
        Me.cmdMAMINIALBUMDEL.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMINIALBUMDEL.TabIndex = 15
        Me.ttpMSG.SetToolTip(Me.cmdMAMINIALBUMDEL, "フォルダ／ミニアルバムの削除")
        Me.cmdMAMINIALBUMDEL.UseVisualStyleBackColor = False
        '
        'cmdMAMINIALBUMCRT
        '
        Me.cmdMAMINIALBUMCRT.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAMINIALBUMCRT.FlatAppearance.BorderSize = 0

    End Sub
#End Region
End Class
