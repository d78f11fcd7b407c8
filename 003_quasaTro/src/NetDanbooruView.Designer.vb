Partial Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkCOMPLETE_NO = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdoSAVEOPT_3 = New System.Windows.Forms.RadioButton
        Me.rdoSAVEOPT_2 = New System.Windows.Forms.RadioButton
        Me.rdoSAVEOPT_1 = New System.Windows.Forms.RadioButton
        Me.cmdSAVE = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdSEARCH = New System.Windows.Forms.Button
        Me.cmdOPTION = New System.Windows.Forms.Button
        Me.cobSEARCH_WORD = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpCONTENTS = New System.Windows.Forms.GroupBox
        Me.lsvPAGE = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.pnlVIEWBOARD = New csCore.Forms.csPanel
        Me.vsbFLP = New System.Windows.Forms.VScrollBar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lsvTAGS = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.pnlCONTENTS = New System.Windows.Forms.Panel
        Me.cmdTAGREMOVE_SET = New System.Windows.Forms.Button
        Me.cmdTAGCONVERT_SET = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmTAG_OPEN = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmTAG_ADD = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmTAG_DEL = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rdoSIZE_3 = New System.Windows.Forms.RadioButton
        Me.rdoSIZE_2 = New System.Windows.Forms.RadioButton
        Me.rdoSIZE_1 = New System.Windows.Forms.RadioButton
        Me.chkDISPALL = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmdALLCLR = New System.Windows.Forms.Button
        Me.cmdALLSEL = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.cobNetList = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdSearchOption = New System.Windows.Forms.Button
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpCONTENTS.SuspendLayout()
        Me.pnlVIEWBOARD.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.pnlCONTENTS.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.chkCOMPLETE_NO)
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.cmdSAVE)
        Me.Panel3.Location = New System.Drawing.Point(95, 395)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(496, 48)
        Me.Panel3.TabIndex = 1
        '
        'chkCOMPLETE_NO
        '
        Me.chkCOMPLETE_NO.AutoSize = True
        Me.chkCOMPLETE_NO.Location = New System.Drawing.Point(315, 13)
        Me.chkCOMPLETE_NO.Name = "chkCOMPLETE_NO"
        Me.chkCOMPLETE_NO.Size = New System.Drawing.Size(77, 28)
        Me.chkCOMPLETE_NO.TabIndex = 1
        Me.chkCOMPLETE_NO.Text = "取込済は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保存しない"
        Me.chkCOMPLETE_NO.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoSAVEOPT_3)
        Me.GroupBox3.Controls.Add(Me.rdoSAVEOPT_2)
        Me.GroupBox3.Controls.Add(Me.rdoSAVEOPT_1)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(303, 40)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "保存対象"
        '
        'rdoSAVEOPT_3
        '
        Me.rdoSAVEOPT_3.AutoSize = True
        Me.rdoSAVEOPT_3.Location = New System.Drawing.Point(197, 16)
        Me.rdoSAVEOPT_3.Name = "rdoSAVEOPT_3"
        Me.rdoSAVEOPT_3.Size = New System.Drawing.Size(101, 16)
        Me.rdoSAVEOPT_3.TabIndex = 2
        Me.rdoSAVEOPT_3.TabStop = True
        Me.rdoSAVEOPT_3.Text = "展開ページ画像"
        Me.rdoSAVEOPT_3.UseVisualStyleBackColor = True
        '
        'rdoSAVEOPT_2
        '
        Me.rdoSAVEOPT_2.AutoSize = True
        Me.rdoSAVEOPT_2.Location = New System.Drawing.Point(90, 16)
        Me.rdoSAVEOPT_2.Name = "rdoSAVEOPT_2"
        Me.rdoSAVEOPT_2.Size = New System.Drawing.Size(101, 16)
        Me.rdoSAVEOPT_2.TabIndex = 1
        Me.rdoSAVEOPT_2.TabStop = True
        Me.rdoSAVEOPT_2.Text = "表示ページ画像"
        Me.rdoSAVEOPT_2.UseVisualStyleBackColor = True
        '
        'rdoSAVEOPT_1
        '
        Me.rdoSAVEOPT_1.AutoSize = True
        Me.rdoSAVEOPT_1.Location = New System.Drawing.Point(11, 16)
        Me.rdoSAVEOPT_1.Name = "rdoSAVEOPT_1"
        Me.rdoSAVEOPT_1.Size = New System.Drawing.Size(71, 16)
        Me.rdoSAVEOPT_1.TabIndex = 0
        Me.rdoSAVEOPT_1.TabStop = True
        Me.rdoSAVEOPT_1.Text = "選択画像"
        Me.rdoSAVEOPT_1.UseVisualStyleBackColor = True
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Location = New System.Drawing.Point(397, 9)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(93, 35)
        Me.cmdSAVE.TabIndex = 2
        Me.cmdSAVE.Text = "ライブラリに保存"
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdSearchOption)
        Me.GroupBox2.Controls.Add(Me.cmdSEARCH)
        Me.GroupBox2.Controls.Add(Me.cmdOPTION)
        Me.GroupBox2.Controls.Add(Me.cobSEARCH_WORD)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(4, -2)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Size = New System.Drawing.Size(421, 36)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'cmdSEARCH
        '
        Me.cmdSEARCH.Location = New System.Drawing.Point(278, 9)
        Me.cmdSEARCH.Name = "cmdSEARCH"
        Me.cmdSEARCH.Size = New System.Drawing.Size(50, 22)
        Me.cmdSEARCH.TabIndex = 2
        Me.cmdSEARCH.Text = "表示"
        Me.cmdSEARCH.UseVisualStyleBackColor = True
        '
        'cmdOPTION
        '
        Me.cmdOPTION.Location = New System.Drawing.Point(466, 11)
        Me.cmdOPTION.Name = "cmdOPTION"
        Me.cmdOPTION.Size = New System.Drawing.Size(60, 22)
        Me.cmdOPTION.TabIndex = 3
        Me.cmdOPTION.Text = "オプション"
        Me.cmdOPTION.UseVisualStyleBackColor = True
        Me.cmdOPTION.Visible = False
        '
        'cobSEARCH_WORD
        '
        Me.cobSEARCH_WORD.FormattingEnabled = True
        Me.cobSEARCH_WORD.Location = New System.Drawing.Point(65, 11)
        Me.cobSEARCH_WORD.Name = "cobSEARCH_WORD"
        Me.cobSEARCH_WORD.Size = New System.Drawing.Size(212, 20)
        Me.cobSEARCH_WORD.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "検索ワード"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpCONTENTS
        '
        Me.grpCONTENTS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpCONTENTS.Controls.Add(Me.lsvPAGE)
        Me.grpCONTENTS.Controls.Add(Me.pnlVIEWBOARD)
        Me.grpCONTENTS.Location = New System.Drawing.Point(3, 3)
        Me.grpCONTENTS.Name = "grpCONTENTS"
        Me.grpCONTENTS.Size = New System.Drawing.Size(591, 392)
        Me.grpCONTENTS.TabIndex = 0
        Me.grpCONTENTS.TabStop = False
        '
        'lsvPAGE
        '
        Me.lsvPAGE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lsvPAGE.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5})
        Me.lsvPAGE.Location = New System.Drawing.Point(4, 9)
        Me.lsvPAGE.Name = "lsvPAGE"
        Me.lsvPAGE.Size = New System.Drawing.Size(71, 377)
        Me.lsvPAGE.TabIndex = 0
        Me.lsvPAGE.UseCompatibleStateImageBehavior = False
        Me.lsvPAGE.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "ページ"
        Me.ColumnHeader5.Width = 64
        '
        'pnlVIEWBOARD
        '
        Me.pnlVIEWBOARD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVIEWBOARD.Controls.Add(Me.vsbFLP)
        Me.pnlVIEWBOARD.Location = New System.Drawing.Point(78, 9)
        Me.pnlVIEWBOARD.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlVIEWBOARD.Name = "pnlVIEWBOARD"
        Me.pnlVIEWBOARD.Size = New System.Drawing.Size(508, 377)
        Me.pnlVIEWBOARD.TabIndex = 1
        '
        'vsbFLP
        '
        Me.vsbFLP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP.Location = New System.Drawing.Point(488, 0)
        Me.vsbFLP.Name = "vsbFLP"
        Me.vsbFLP.Size = New System.Drawing.Size(20, 377)
        Me.vsbFLP.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(4, 37)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(230, 395)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lsvTAGS)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(222, 369)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Tags"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lsvTAGS
        '
        Me.lsvTAGS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvTAGS.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.lsvTAGS.Location = New System.Drawing.Point(3, 4)
        Me.lsvTAGS.Name = "lsvTAGS"
        Me.lsvTAGS.Size = New System.Drawing.Size(216, 359)
        Me.lsvTAGS.TabIndex = 0
        Me.lsvTAGS.UseCompatibleStateImageBehavior = False
        Me.lsvTAGS.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "値"
        Me.ColumnHeader4.Width = 211
        '
        'pnlCONTENTS
        '
        Me.pnlCONTENTS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCONTENTS.Controls.Add(Me.grpCONTENTS)
        Me.pnlCONTENTS.Controls.Add(Me.Panel3)
        Me.pnlCONTENTS.Controls.Add(Me.cmdTAGREMOVE_SET)
        Me.pnlCONTENTS.Controls.Add(Me.cmdTAGCONVERT_SET)
        Me.pnlCONTENTS.Location = New System.Drawing.Point(236, 37)
        Me.pnlCONTENTS.Name = "pnlCONTENTS"
        Me.pnlCONTENTS.Size = New System.Drawing.Size(597, 443)
        Me.pnlCONTENTS.TabIndex = 3
        '
        'cmdTAGREMOVE_SET
        '
        Me.cmdTAGREMOVE_SET.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTAGREMOVE_SET.Location = New System.Drawing.Point(4, 418)
        Me.cmdTAGREMOVE_SET.Name = "cmdTAGREMOVE_SET"
        Me.cmdTAGREMOVE_SET.Size = New System.Drawing.Size(84, 22)
        Me.cmdTAGREMOVE_SET.TabIndex = 6
        Me.cmdTAGREMOVE_SET.Text = "タグ除外設定"
        Me.cmdTAGREMOVE_SET.UseVisualStyleBackColor = True
        '
        'cmdTAGCONVERT_SET
        '
        Me.cmdTAGCONVERT_SET.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTAGCONVERT_SET.Location = New System.Drawing.Point(4, 396)
        Me.cmdTAGCONVERT_SET.Name = "cmdTAGCONVERT_SET"
        Me.cmdTAGCONVERT_SET.Size = New System.Drawing.Size(84, 22)
        Me.cmdTAGCONVERT_SET.TabIndex = 5
        Me.cmdTAGCONVERT_SET.Text = "タグ変換設定"
        Me.cmdTAGCONVERT_SET.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTAG_OPEN, Me.tsmTAG_ADD, Me.tsmTAG_DEL})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(121, 70)
        '
        'tsmTAG_OPEN
        '
        Me.tsmTAG_OPEN.Name = "tsmTAG_OPEN"
        Me.tsmTAG_OPEN.Size = New System.Drawing.Size(120, 22)
        Me.tsmTAG_OPEN.Text = "タグを展開"
        '
        'tsmTAG_ADD
        '
        Me.tsmTAG_ADD.Name = "tsmTAG_ADD"
        Me.tsmTAG_ADD.Size = New System.Drawing.Size(120, 22)
        Me.tsmTAG_ADD.Text = "タグを付与"
        Me.tsmTAG_ADD.Visible = False
        '
        'tsmTAG_DEL
        '
        Me.tsmTAG_DEL.Name = "tsmTAG_DEL"
        Me.tsmTAG_DEL.Size = New System.Drawing.Size(120, 22)
        Me.tsmTAG_DEL.Text = "タグを除去"
        Me.tsmTAG_DEL.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.rdoSIZE_3)
        Me.GroupBox1.Controls.Add(Me.rdoSIZE_2)
        Me.GroupBox1.Controls.Add(Me.rdoSIZE_1)
        Me.GroupBox1.Location = New System.Drawing.Point(427, -2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(172, 36)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "サイズ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoSIZE_3
        '
        Me.rdoSIZE_3.AutoSize = True
        Me.rdoSIZE_3.Location = New System.Drawing.Point(131, 13)
        Me.rdoSIZE_3.Name = "rdoSIZE_3"
        Me.rdoSIZE_3.Size = New System.Drawing.Size(35, 16)
        Me.rdoSIZE_3.TabIndex = 3
        Me.rdoSIZE_3.TabStop = True
        Me.rdoSIZE_3.Text = "大"
        Me.rdoSIZE_3.UseVisualStyleBackColor = True
        '
        'rdoSIZE_2
        '
        Me.rdoSIZE_2.AutoSize = True
        Me.rdoSIZE_2.Location = New System.Drawing.Point(90, 13)
        Me.rdoSIZE_2.Name = "rdoSIZE_2"
        Me.rdoSIZE_2.Size = New System.Drawing.Size(35, 16)
        Me.rdoSIZE_2.TabIndex = 2
        Me.rdoSIZE_2.TabStop = True
        Me.rdoSIZE_2.Text = "中"
        Me.rdoSIZE_2.UseVisualStyleBackColor = True
        '
        'rdoSIZE_1
        '
        Me.rdoSIZE_1.AutoSize = True
        Me.rdoSIZE_1.Location = New System.Drawing.Point(49, 13)
        Me.rdoSIZE_1.Name = "rdoSIZE_1"
        Me.rdoSIZE_1.Size = New System.Drawing.Size(35, 16)
        Me.rdoSIZE_1.TabIndex = 1
        Me.rdoSIZE_1.TabStop = True
        Me.rdoSIZE_1.Text = "小"
        Me.rdoSIZE_1.UseVisualStyleBackColor = True
        '
        'chkDISPALL
        '
        Me.chkDISPALL.AutoSize = True
        Me.chkDISPALL.Location = New System.Drawing.Point(605, 4)
        Me.chkDISPALL.Name = "chkDISPALL"
        Me.chkDISPALL.Size = New System.Drawing.Size(81, 28)
        Me.chkDISPALL.TabIndex = 4
        Me.chkDISPALL.Text = "展開画像を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "すべて表示"
        Me.chkDISPALL.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdALLCLR)
        Me.GroupBox4.Controls.Add(Me.cmdALLSEL)
        Me.GroupBox4.Location = New System.Drawing.Point(692, -2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(130, 36)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        '
        'cmdALLCLR
        '
        Me.cmdALLCLR.Location = New System.Drawing.Point(65, 10)
        Me.cmdALLCLR.Name = "cmdALLCLR"
        Me.cmdALLCLR.Size = New System.Drawing.Size(60, 22)
        Me.cmdALLCLR.TabIndex = 5
        Me.cmdALLCLR.Text = "全解除"
        Me.cmdALLCLR.UseVisualStyleBackColor = True
        '
        'cmdALLSEL
        '
        Me.cmdALLSEL.Location = New System.Drawing.Point(4, 10)
        Me.cmdALLSEL.Name = "cmdALLSEL"
        Me.cmdALLSEL.Size = New System.Drawing.Size(60, 22)
        Me.cmdALLSEL.TabIndex = 4
        Me.cmdALLSEL.Text = "全選択"
        Me.cmdALLSEL.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.cobNetList)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 438)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox5.Size = New System.Drawing.Size(229, 36)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(466, 11)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 22)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "オプション"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'cobNetList
        '
        Me.cobNetList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobNetList.FormattingEnabled = True
        Me.cobNetList.Location = New System.Drawing.Point(46, 11)
        Me.cobNetList.Name = "cobNetList"
        Me.cobNetList.Size = New System.Drawing.Size(177, 20)
        Me.cobNetList.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 23)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "接続先"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSearchOption
        '
        Me.cmdSearchOption.Location = New System.Drawing.Point(331, 9)
        Me.cmdSearchOption.Name = "cmdSearchOption"
        Me.cmdSearchOption.Size = New System.Drawing.Size(84, 22)
        Me.cmdSearchOption.TabIndex = 4
        Me.cmdSearchOption.Text = "検索オプション"
        Me.cmdSearchOption.UseVisualStyleBackColor = True
        '
        'NetDanbooruView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.chkDISPALL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlCONTENTS)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "NetDanbooruView"
        Me.Size = New System.Drawing.Size(836, 480)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpCONTENTS.ResumeLayout(False)
        Me.pnlVIEWBOARD.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.pnlCONTENTS.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
