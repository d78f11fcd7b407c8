Partial Public Class XB
    Inherits csCore.Forms.csXBForm


    'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XB))
        Me.cmdMAMINIALBUMCRT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAMINIALBUMCRT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAMINIALBUMCRT.Image = CType(resources.GetObject("cmdMAMINIALBUMCRT.Image"), System.Drawing.Image)
        Me.cmdMAMINIALBUMCRT.Location = New System.Drawing.Point(101, 2)
        Me.cmdMAMINIALBUMCRT.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAMINIALBUMCRT.Name = "cmdMAMINIALBUMCRT"
        Me.cmdMAMINIALBUMCRT.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAMINIALBUMCRT.TabIndex = 13
        Me.ttpMSG.SetToolTip(Me.cmdMAMINIALBUMCRT, "ミニアルバムの新規作成")
        Me.cmdMAMINIALBUMCRT.UseVisualStyleBackColor = False
        '
        'cmdMAFOLDERCRT
        '
        Me.cmdMAFOLDERCRT.BackColor = System.Drawing.Color.Transparent
        Me.cmdMAFOLDERCRT.FlatAppearance.BorderSize = 0
        Me.cmdMAFOLDERCRT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumTurquoise
        Me.cmdMAFOLDERCRT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMAFOLDERCRT.Image = CType(resources.GetObject("cmdMAFOLDERCRT.Image"), System.Drawing.Image)
        Me.cmdMAFOLDERCRT.Location = New System.Drawing.Point(73, 2)
        Me.cmdMAFOLDERCRT.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdMAFOLDERCRT.Name = "cmdMAFOLDERCRT"
        Me.cmdMAFOLDERCRT.Size = New System.Drawing.Size(28, 28)
        Me.cmdMAFOLDERCRT.TabIndex = 12
        Me.ttpMSG.SetToolTip(Me.cmdMAFOLDERCRT, "フォルダの新規作成")
        Me.cmdMAFOLDERCRT.UseVisualStyleBackColor = False
        '
        'trvMINIALBUM
        '
        Me.trvMINIALBUM.AllowDrop = True
        Me.trvMINIALBUM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvMINIALBUM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvMINIALBUM.ContextMenuStrip = Me.ctmMINIALBUM
        Me.trvMINIALBUM.HideSelection = False
        Me.trvMINIALBUM.ItemHeight = 24
        Me.trvMINIALBUM.Location = New System.Drawing.Point(0, 31)
        Me.trvMINIALBUM.Name = "trvMINIALBUM"
        Me.trvMINIALBUM.ShowRootLines = False
        Me.trvMINIALBUM.Size = New System.Drawing.Size(219, 471)
        Me.trvMINIALBUM.TabIndex = 1
        '
        'ctmMINIALBUM
        '
        Me.ctmMINIALBUM.Name = "ctmMINIALBUM"
        Me.ctmMINIALBUM.Size = New System.Drawing.Size(61, 4)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.ControlColor = System.Drawing.SystemColors.Control
        Me.TabControl1.Controls.Add(Me.tapDISPLAYLIBRALY)
        Me.TabControl1.Controls.Add(Me.tapDISPLAYEXPLORER)
        Me.TabControl1.ItemSize = New System.Drawing.Size(125, 27)
        Me.TabControl1.Location = New System.Drawing.Point(717, 1)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(388, 0)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabBackColor = System.Drawing.Color.Gray
        Me.TabControl1.TabForeColor = System.Drawing.Color.Red
        Me.TabControl1.TabIndex = 5
        Me.TabControl1.Visible = False
        '
        'tapDISPLAYLIBRALY
        '
        Me.tapDISPLAYLIBRALY.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tapDISPLAYLIBRALY.Location = New System.Drawing.Point(4, 58)
        Me.tapDISPLAYLIBRALY.Name = "tapDISPLAYLIBRALY"
        Me.tapDISPLAYLIBRALY.Padding = New System.Windows.Forms.Padding(3)
        Me.tapDISPLAYLIBRALY.Size = New System.Drawing.Size(380, 0)
        Me.tapDISPLAYLIBRALY.TabIndex = 0
        Me.tapDISPLAYLIBRALY.Text = "ライブラリモード"
        Me.tapDISPLAYLIBRALY.UseVisualStyleBackColor = True
        '
        'tapDISPLAYEXPLORER
        '
        Me.tapDISPLAYEXPLORER.Controls.Add(Me.TreeView1)
        Me.tapDISPLAYEXPLORER.Location = New System.Drawing.Point(4, 58)
        Me.tapDISPLAYEXPLORER.Name = "tapDISPLAYEXPLORER"
        Me.tapDISPLAYEXPLORER.Padding = New System.Windows.Forms.Padding(3)
        Me.tapDISPLAYEXPLORER.Size = New System.Drawing.Size(380, 0)
        Me.tapDISPLAYEXPLORER.TabIndex = 1
        Me.tapDISPLAYEXPLORER.Text = "エクスプローラモード"
        Me.tapDISPLAYEXPLORER.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Indent = 14
        Me.TreeView1.Location = New System.Drawing.Point(0, 1)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(244, 564)
        Me.TreeView1.TabIndex = 0
        '
        'imlSYSTEM
        '
        Me.imlSYSTEM.ImageStream = CType(resources.GetObject("imlSYSTEM.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSYSTEM.TransparentColor = System.Drawing.Color.Transparent
        Me.imlSYSTEM.Images.SetKeyName(0, "library.png")
        '
        'imlICON25
        '
        Me.imlICON25.ImageStream = CType(resources.GetObject("imlICON25.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlICON25.TransparentColor = System.Drawing.Color.Transparent
        Me.imlICON25.Images.SetKeyName(0, "007362-blue-jelly-icon-arrows-arrow-up.png")
        Me.imlICON25.Images.SetKeyName(1, "007402-blue-jelly-icon-arrows-dotted-arrow-up.png")
        Me.imlICON25.Images.SetKeyName(2, "007418-blue-jelly-icon-arrows-last-arrow-up.png")
        Me.imlICON25.Images.SetKeyName(3, "007378-blue-jelly-icon-arrows-arrow4-down.png")
        Me.imlICON25.Images.SetKeyName(4, "007399-blue-jelly-icon-arrows-dotted-arrow-down.png")
        Me.imlICON25.Images.SetKeyName(5, "007415-blue-jelly-icon-arrows-last-arrow-down.png")
        Me.imlICON25.Images.SetKeyName(6, "004882-blue-tiedyed-cloth-icon-arrows-arrow-up.png")
        Me.imlICON25.Images.SetKeyName(7, "004922-blue-tiedyed-cloth-icon-arrows-dotted-arrow-up.png")
        Me.imlICON25.Images.SetKeyName(8, "004938-blue-tiedyed-cloth-icon-arrows-last-arrow-up.png")
        Me.imlICON25.Images.SetKeyName(9, "004898-blue-tiedyed-cloth-icon-arrows-arrow4-down.png")
        Me.imlICON25.Images.SetKeyName(10, "004919-blue-tiedyed-cloth-icon-arrows-dotted-arrow-down.png")
        Me.imlICON25.Images.SetKeyName(11, "004935-blue-tiedyed-cloth-icon-arrows-last-arrow-down.png")
        Me.imlICON25.Images.SetKeyName(12, "minialbum-up-1-one.png")
        Me.imlICON25.Images.SetKeyName(13, "icons-show-info.png")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.TableLayoutPanel3.SetColumnSpan(Me.ToolStrip1, 3)
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslOBJECT, Me.ToolStripSeparator88, Me.tslOBJECT_NAME, Me.ToolStripSeparator89, Me.tslOBJECT_COUNT, Me.ToolStripSeparator90, Me.tslFILEINFO, Me.ToolStripSeparator91, Me.ToolStripLabel1, Me.ToolStripSeparator9, Me.tslSTATUS})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 437)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(980, 17)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tslOBJECT
        '
        Me.tslOBJECT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslOBJECT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tslOBJECT.Name = "tslOBJECT"
        Me.tslOBJECT.Size = New System.Drawing.Size(53, 14)
        Me.tslOBJECT.Text = "キーワード"
        Me.tslOBJECT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator88
        '
        Me.ToolStripSeparator88.Name = "ToolStripSeparator88"
        Me.ToolStripSeparator88.Size = New System.Drawing.Size(6, 17)
        '
        'tslOBJECT_NAME
        '
        Me.tslOBJECT_NAME.AutoSize = False
        Me.tslOBJECT_NAME.Name = "tslOBJECT_NAME"
        Me.tslOBJECT_NAME.Size = New System.Drawing.Size(125, 14)
        Me.tslOBJECT_NAME.Text = "１２３４５６７８９０１２３４５"
        Me.tslOBJECT_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator89
        '
        Me.ToolStripSeparator89.Name = "ToolStripSeparator89"
        Me.ToolStripSeparator89.Size = New System.Drawing.Size(6, 17)
        '
        'tslOBJECT_COUNT
        '
        Me.tslOBJECT_COUNT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslOBJECT_COUNT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tslOBJECT_COUNT.Name = "tslOBJECT_COUNT"
        Me.tslOBJECT_COUNT.Size = New System.Drawing.Size(157, 14)
        Me.tslOBJECT_COUNT.Text = "9,999,999/9,999,999(9,999,999)"
        Me.tslOBJECT_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripSeparator90
        '
        Me.ToolStripSeparator90.Name = "ToolStripSeparator90"
        Me.ToolStripSeparator90.Size = New System.Drawing.Size(6, 17)
        '
        'tslFILEINFO
        '
        Me.tslFILEINFO.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslFILEINFO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tslFILEINFO.Name = "tslFILEINFO"
        Me.tslFILEINFO.Size = New System.Drawing.Size(84, 14)
        Me.tslFILEINFO.Text = "ToolStripLabel2"
        Me.tslFILEINFO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator91
        '
        Me.ToolStripSeparator91.Name = "ToolStripSeparator91"
        Me.ToolStripSeparator91.Size = New System.Drawing.Size(6, 17)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(37, 14)
        Me.ToolStripLabel1.Text = "MENU"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 17)
        '
        'tslSTATUS
        '
        Me.tslSTATUS.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tslSTATUS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslSTATUS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tslSTATUS.Name = "tslSTATUS"
        Me.tslSTATUS.Size = New System.Drawing.Size(84, 14)
        Me.tslSTATUS.Text = "ToolStripLabel2"
        Me.tslSTATUS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctmMENU
        '
        Me.ctmMENU.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.ctmMENU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMENU_LOCATIONMOVE_PARENT, Me.tsmMENU_EXEC, Me.ToolStripSeparator26, Me.tsmMENU_ALBUM_MANAGER, Me.tsmMENU_TAG_MANAGER, Me.tsmMENU_KEYWORD_MANAGER, Me.tsmMENU_SP4, Me.tsmMENU_DISP, Me.ToolStripSeparator22, Me.tsmMENU_ALLPICSELSET, Me.tsmMENU_ALLPICSELCLR, Me.tsmMENU_SP3, Me.ウィンドウToolStripMenuItem, Me.ToolStripSeparator19, Me.ToolStripMenuItem16, Me.ToolStripSeparator20, Me.tsmCLOSE})
        Me.ctmMENU.Name = "ctmMENU"
        Me.ctmMENU.Size = New System.Drawing.Size(153, 282)
        '
        'tsmMENU_LOCATIONMOVE_PARENT
        '
        Me.tsmMENU_LOCATIONMOVE_PARENT.Name = "tsmMENU_LOCATIONMOVE_PARENT"
        Me.tsmMENU_LOCATIONMOVE_PARENT.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_LOCATIONMOVE_PARENT.Text = "上に戻る"
        '
        'tsmMENU_EXEC
        '
        Me.tsmMENU_EXEC.Name = "tsmMENU_EXEC"
        Me.tsmMENU_EXEC.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_EXEC.Text = "更新"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(149, 6)
        '
        'tsmMENU_ALBUM_MANAGER
        '
        Me.tsmMENU_ALBUM_MANAGER.Name = "tsmMENU_ALBUM_MANAGER"
        Me.tsmMENU_ALBUM_MANAGER.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_ALBUM_MANAGER.Text = "アルバムの管理"
        '
        'tsmMENU_TAG_MANAGER
        '
        Me.tsmMENU_TAG_MANAGER.Name = "tsmMENU_TAG_MANAGER"
        Me.tsmMENU_TAG_MANAGER.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_TAG_MANAGER.Text = "タグの管理"
        '
        'tsmMENU_KEYWORD_MANAGER
        '
        Me.tsmMENU_KEYWORD_MANAGER.Name = "tsmMENU_KEYWORD_MANAGER"
        Me.tsmMENU_KEYWORD_MANAGER.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_KEYWORD_MANAGER.Text = "キーワードの管理"
        '
        'tsmMENU_SP4
        '
        Me.tsmMENU_SP4.Name = "tsmMENU_SP4"
        Me.tsmMENU_SP4.Size = New System.Drawing.Size(149, 6)
        '
        'tsmMENU_DISP
        '
        Me.tsmMENU_DISP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMENU_DISP_ALBUM, Me.tsmMENU_DISP_TAG, Me.tsmMENU_DISP_KEYWORD, Me.ToolStripSeparator25, Me.tsmMENU_DISP_MINIALBUM})
        Me.tsmMENU_DISP.Name = "tsmMENU_DISP"
        Me.tsmMENU_DISP.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_DISP.Text = "表示"
        '
        'tsmMENU_DISP_ALBUM
        '
        Me.tsmMENU_DISP_ALBUM.Name = "tsmMENU_DISP_ALBUM"
        Me.tsmMENU_DISP_ALBUM.Size = New System.Drawing.Size(125, 22)
        Me.tsmMENU_DISP_ALBUM.Text = "アルバム"
        '
        'tsmMENU_DISP_TAG
        '
        Me.tsmMENU_DISP_TAG.Name = "tsmMENU_DISP_TAG"
        Me.tsmMENU_DISP_TAG.Size = New System.Drawing.Size(125, 22)
        Me.tsmMENU_DISP_TAG.Text = "タグ"
        '
        'tsmMENU_DISP_KEYWORD
        '
        Me.tsmMENU_DISP_KEYWORD.Name = "tsmMENU_DISP_KEYWORD"
        Me.tsmMENU_DISP_KEYWORD.Size = New System.Drawing.Size(125, 22)
        Me.tsmMENU_DISP_KEYWORD.Text = "キーワード"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(122, 6)
        Me.ToolStripSeparator25.Visible = False
        '
        'tsmMENU_DISP_MINIALBUM
        '
        Me.tsmMENU_DISP_MINIALBUM.Name = "tsmMENU_DISP_MINIALBUM"
        Me.tsmMENU_DISP_MINIALBUM.Size = New System.Drawing.Size(125, 22)
        Me.tsmMENU_DISP_MINIALBUM.Text = "ミニアルバム"
        Me.tsmMENU_DISP_MINIALBUM.Visible = False
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(149, 6)
        '
        'tsmMENU_ALLPICSELSET
        '
        Me.tsmMENU_ALLPICSELSET.Name = "tsmMENU_ALLPICSELSET"
        Me.tsmMENU_ALLPICSELSET.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_ALLPICSELSET.Text = "全て選択"
        '
        'tsmMENU_ALLPICSELCLR
        '
        Me.tsmMENU_ALLPICSELCLR.Name = "tsmMENU_ALLPICSELCLR"
        Me.tsmMENU_ALLPICSELCLR.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_ALLPICSELCLR.Text = "全て解除"
        '
        'tsmMENU_SP3
        '
        Me.tsmMENU_SP3.Name = "tsmMENU_SP3"
        Me.tsmMENU_SP3.Size = New System.Drawing.Size(149, 6)
        '
        'ウィンドウToolStripMenuItem
        '
        Me.ウィンドウToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripSeparator15, Me.ToolStripMenuItem14, Me.ToolStripSeparator16, Me.tsmMENU_MENUSHOW, Me.tsmMENU_MENUHIDE})
        Me.ウィンドウToolStripMenuItem.Name = "ウィンドウToolStripMenuItem"
        Me.ウィンドウToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ウィンドウToolStripMenuItem.Text = "ウィンドウ"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem11.Text = "最大化"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem12.Text = "元のサイズに戻す"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem13.Text = "最小化"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(149, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.通常ToolStripMenuItem, Me.無しToolStripMenuItem1})
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem14.Text = "枠線"
        '
        '通常ToolStripMenuItem
        '
        Me.通常ToolStripMenuItem.Name = "通常ToolStripMenuItem"
        Me.通常ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.通常ToolStripMenuItem.Text = "通常"
        '
        '無しToolStripMenuItem1
        '
        Me.無しToolStripMenuItem1.Name = "無しToolStripMenuItem1"
        Me.無しToolStripMenuItem1.Size = New System.Drawing.Size(94, 22)
        Me.無しToolStripMenuItem1.Text = "無し"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(149, 6)
        '
        'tsmMENU_MENUSHOW
        '
        Me.tsmMENU_MENUSHOW.Name = "tsmMENU_MENUSHOW"
        Me.tsmMENU_MENUSHOW.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_MENUSHOW.Text = "メニューを表示"
        '
        'tsmMENU_MENUHIDE
        '
        Me.tsmMENU_MENUHIDE.Name = "tsmMENU_MENUHIDE"
        Me.tsmMENU_MENUHIDE.Size = New System.Drawing.Size(152, 22)
        Me.tsmMENU_MENUHIDE.Text = "メニューを隠す"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(149, 6)
        Me.ToolStripSeparator19.Visible = False
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFIND})
        Me.ToolStripMenuItem16.Enabled = False
        Me.ToolStripMenuItem16.MergeIndex = 2
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem16.Text = "検索"
        Me.ToolStripMenuItem16.Visible = False
        '
        'tsmFIND
        '
        Me.tsmFIND.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tsmFIND.MergeIndex = 2
        Me.tsmFIND.Name = "tsmFIND"
        Me.tsmFIND.Size = New System.Drawing.Size(100, 19)
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(149, 6)
        '
        'tsmCLOSE
        '
        Me.tsmCLOSE.MergeIndex = 2
        Me.tsmCLOSE.Name = "tsmCLOSE"
        Me.tsmCLOSE.Size = New System.Drawing.Size(152, 22)
        Me.tsmCLOSE.Text = "終了"
        '
        'ctmFOLDER
        '
        Me.ctmFOLDER.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーToolStripMenuItem, Me.ToolStripSeparator32, Me.ToolStripMenuItem25, Me.tsmFOLDER_COPY, Me.ToolStripSeparator33, Me.tsmFOLDER_FOLDER})
        Me.ctmFOLDER.Name = "ctmFOLDER"
        Me.ctmFOLDER.Size = New System.Drawing.Size(119, 104)
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.コピーToolStripMenuItem.Text = "編集"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(115, 6)
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFOLDER_CREATEFOLDER, Me.tsmFOLDER_CREATEMINIALBUM})
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripMenuItem25.Text = "新規作成"
        '
        'tsmFOLDER_CREATEFOLDER
        '
        Me.tsmFOLDER_CREATEFOLDER.Name = "tsmFOLDER_CREATEFOLDER"
        Me.tsmFOLDER_CREATEFOLDER.Size = New System.Drawing.Size(125, 22)
        Me.tsmFOLDER_CREATEFOLDER.Text = "フォルダ"
        '
        'tsmFOLDER_CREATEMINIALBUM
        '
        Me.tsmFOLDER_CREATEMINIALBUM.Name = "tsmFOLDER_CREATEMINIALBUM"
        Me.tsmFOLDER_CREATEMINIALBUM.Size = New System.Drawing.Size(125, 22)
        Me.tsmFOLDER_CREATEMINIALBUM.Text = "ミニアルバム"
        '
        'tsmFOLDER_COPY
        '
        Me.tsmFOLDER_COPY.Name = "tsmFOLDER_COPY"
        Me.tsmFOLDER_COPY.Size = New System.Drawing.Size(118, 22)
        Me.tsmFOLDER_COPY.Text = "コピー"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(115, 6)
        '
        'tsmFOLDER_FOLDER
        '
        Me.tsmFOLDER_FOLDER.Name = "tsmFOLDER_FOLDER"
        Me.tsmFOLDER_FOLDER.Size = New System.Drawing.Size(118, 22)
        Me.tsmFOLDER_FOLDER.Text = "削除"
        '
        'imlEXPLORER
        '
        Me.imlEXPLORER.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imlEXPLORER.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlEXPLORER.TransparentColor = System.Drawing.Color.Transparent
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 263.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 245.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.pnlFILEINFO, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.pnlMAIN, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.pnlVIEWBOARD, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.pnlTOOL, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.MenuStrip1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ToolStrip1, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.pnlPVT, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 344.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(980, 454)
        Me.TableLayoutPanel3.TabIndex = 5
        '
        'pnlTOOL
        '
        Me.pnlTOOL.BackColor = System.Drawing.Color.White
        Me.pnlTOOL.Controls.Add(Me.TrackBar1)
        Me.pnlTOOL.Controls.Add(Me.tsMAINTOOL2_1)
        Me.pnlTOOL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTOOL.Location = New System.Drawing.Point(263, 74)
        Me.pnlTOOL.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTOOL.Name = "pnlTOOL"
        Me.pnlTOOL.Size = New System.Drawing.Size(472, 29)
        Me.pnlTOOL.TabIndex = 11
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.LargeChange = 20
        Me.TrackBar1.Location = New System.Drawing.Point(268, 5)
        Me.TrackBar1.Maximum = 500
        Me.TrackBar1.Minimum = 50
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(111, 20)
        Me.TrackBar1.SmallChange = 10
        Me.TrackBar1.TabIndex = 13
        Me.TrackBar1.TickFrequency = 50
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar1.Value = 50
        '
        'pnlPVT
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.pnlPVT, 3)
        Me.pnlPVT.Controls.Add(Me.pvtMAIN)
        Me.pnlPVT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPVT.Location = New System.Drawing.Point(0, 24)
        Me.pnlPVT.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPVT.Name = "pnlPVT"
        Me.pnlPVT.Size = New System.Drawing.Size(980, 50)
        Me.pnlPVT.TabIndex = 13
        '
        'imlICON20
        '
        Me.imlICON20.ImageStream = CType(resources.GetObject("imlICON20.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlICON20.TransparentColor = System.Drawing.Color.Transparent
        Me.imlICON20.Images.SetKeyName(0, "007362-blue-jelly-icon-arrows-arrow-up.png")
        Me.imlICON20.Images.SetKeyName(1, "007402-blue-jelly-icon-arrows-dotted-arrow-up.png")
        Me.imlICON20.Images.SetKeyName(2, "007418-blue-jelly-icon-arrows-last-arrow-up.png")
        Me.imlICON20.Images.SetKeyName(3, "007378-blue-jelly-icon-arrows-arrow4-down.png")
        Me.imlICON20.Images.SetKeyName(4, "007399-blue-jelly-icon-arrows-dotted-arrow-down.png")
        Me.imlICON20.Images.SetKeyName(5, "007415-blue-jelly-icon-arrows-last-arrow-down.png")
        Me.imlICON20.Images.SetKeyName(6, "004882-blue-tiedyed-cloth-icon-arrows-arrow-up.png")
        Me.imlICON20.Images.SetKeyName(7, "004922-blue-tiedyed-cloth-icon-arrows-dotted-arrow-up.png")
        Me.imlICON20.Images.SetKeyName(8, "004938-blue-tiedyed-cloth-icon-arrows-last-arrow-up.png")
        Me.imlICON20.Images.SetKeyName(9, "004898-blue-tiedyed-cloth-icon-arrows-arrow4-down.png")
        Me.imlICON20.Images.SetKeyName(10, "004919-blue-tiedyed-cloth-icon-arrows-dotted-arrow-down.png")
        Me.imlICON20.Images.SetKeyName(11, "004935-blue-tiedyed-cloth-icon-arrows-last-arrow-down.png")
        Me.imlICON20.Images.SetKeyName(12, "minialbum-up-1-one.png")
        Me.imlICON20.Images.SetKeyName(13, "icons-show-info.png")
        '
        'ctmALBUM
        '
        Me.ctmALBUM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmALBUM_OPEN, Me.ToolStripSeparator72, Me.tsmALBUM_OPEN_APP, Me.ToolStripSeparator1, Me.tsmALBUM_RENAME, Me.tsmALBUM_HIDE, Me.tsmALBUM_THUMBNAIL_UPD, Me.ToolStripSeparator43, Me.tsmALBUM_TOKUSYU_SYORI, Me.ToolStripSeparator59, Me.tsmALBUM_ALLFILE_RENAME, Me.ToolStripSeparator54, Me.tsmALBUM_DELETE, Me.ToolStripSeparator48, Me.tsmALBUM_OPTION})
        Me.ctmALBUM.Name = "ctmALBUM"
        Me.ctmALBUM.Size = New System.Drawing.Size(168, 238)
        '
        'tsmALBUM_OPEN
        '
        Me.tsmALBUM_OPEN.Name = "tsmALBUM_OPEN"
        Me.tsmALBUM_OPEN.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_OPEN.Text = "展開"
        '
        'ToolStripSeparator72
        '
        Me.ToolStripSeparator72.Name = "ToolStripSeparator72"
        Me.ToolStripSeparator72.Size = New System.Drawing.Size(164, 6)
        '
        'tsmALBUM_OPEN_APP
        '
        Me.tsmALBUM_OPEN_APP.Name = "tsmALBUM_OPEN_APP"
        Me.tsmALBUM_OPEN_APP.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_OPEN_APP.Text = "外部プログラムで開く"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(164, 6)
        '
        'tsmALBUM_RENAME
        '
        Me.tsmALBUM_RENAME.Name = "tsmALBUM_RENAME"
        Me.tsmALBUM_RENAME.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_RENAME.Text = "アルバム名の変更"
        '
        'tsmALBUM_HIDE
        '
        Me.tsmALBUM_HIDE.Name = "tsmALBUM_HIDE"
        Me.tsmALBUM_HIDE.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_HIDE.Text = "ライブラリから非表示"
        '
        'tsmALBUM_THUMBNAIL_UPD
        '
        Me.tsmALBUM_THUMBNAIL_UPD.Name = "tsmALBUM_THUMBNAIL_UPD"
        Me.tsmALBUM_THUMBNAIL_UPD.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_THUMBNAIL_UPD.Text = "サムネイルの更新"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(164, 6)
        '
        'tsmALBUM_TOKUSYU_SYORI
        '
        Me.tsmALBUM_TOKUSYU_SYORI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmALBUM_OPEN_FOLDER, Me.ToolStripSeparator68, Me.tsmALBUM_CATALOG_REBUILD, Me.ToolStripSeparator67, Me.tsmALBUM_SYSTEMKEY_UPD, Me.tsmALBUM_SYSTEMKEY_UPD2, Me.tsmALBUM_SYSTEMKEY_UPD3})
        Me.tsmALBUM_TOKUSYU_SYORI.Name = "tsmALBUM_TOKUSYU_SYORI"
        Me.tsmALBUM_TOKUSYU_SYORI.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_TOKUSYU_SYORI.Text = "特殊処理"
        '
        'tsmALBUM_OPEN_FOLDER
        '
        Me.tsmALBUM_OPEN_FOLDER.Name = "tsmALBUM_OPEN_FOLDER"
        Me.tsmALBUM_OPEN_FOLDER.Size = New System.Drawing.Size(172, 22)
        Me.tsmALBUM_OPEN_FOLDER.Text = "フォルダを開く"
        '
        'ToolStripSeparator68
        '
        Me.ToolStripSeparator68.Name = "ToolStripSeparator68"
        Me.ToolStripSeparator68.Size = New System.Drawing.Size(169, 6)
        '
        'tsmALBUM_CATALOG_REBUILD
        '
        Me.tsmALBUM_CATALOG_REBUILD.Name = "tsmALBUM_CATALOG_REBUILD"
        Me.tsmALBUM_CATALOG_REBUILD.Size = New System.Drawing.Size(172, 22)
        Me.tsmALBUM_CATALOG_REBUILD.Text = "カタログの再作成"
        '
        'ToolStripSeparator67
        '
        Me.ToolStripSeparator67.Name = "ToolStripSeparator67"
        Me.ToolStripSeparator67.Size = New System.Drawing.Size(169, 6)
        '
        'tsmALBUM_SYSTEMKEY_UPD
        '
        Me.tsmALBUM_SYSTEMKEY_UPD.Name = "tsmALBUM_SYSTEMKEY_UPD"
        Me.tsmALBUM_SYSTEMKEY_UPD.Size = New System.Drawing.Size(172, 22)
        Me.tsmALBUM_SYSTEMKEY_UPD.Text = "システムキー更新(α)"
        '
        'tsmALBUM_SYSTEMKEY_UPD2
        '
        Me.tsmALBUM_SYSTEMKEY_UPD2.Name = "tsmALBUM_SYSTEMKEY_UPD2"
        Me.tsmALBUM_SYSTEMKEY_UPD2.Size = New System.Drawing.Size(172, 22)
        Me.tsmALBUM_SYSTEMKEY_UPD2.Text = "システムキー更新(β)"
        '
        'tsmALBUM_SYSTEMKEY_UPD3
        '
        Me.tsmALBUM_SYSTEMKEY_UPD3.Name = "tsmALBUM_SYSTEMKEY_UPD3"
        Me.tsmALBUM_SYSTEMKEY_UPD3.Size = New System.Drawing.Size(172, 22)
        Me.tsmALBUM_SYSTEMKEY_UPD3.Text = "システムキー更新(γ)"
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        Me.ToolStripSeparator59.Size = New System.Drawing.Size(164, 6)
        '
        'tsmALBUM_ALLFILE_RENAME
        '
        Me.tsmALBUM_ALLFILE_RENAME.Name = "tsmALBUM_ALLFILE_RENAME"
        Me.tsmALBUM_ALLFILE_RENAME.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_ALLFILE_RENAME.Text = "ファイル名一括変更"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        Me.ToolStripSeparator54.Size = New System.Drawing.Size(164, 6)
        '
        'tsmALBUM_DELETE
        '
        Me.tsmALBUM_DELETE.Name = "tsmALBUM_DELETE"
        Me.tsmALBUM_DELETE.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_DELETE.Text = "削除"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(164, 6)
        '
        'tsmALBUM_OPTION
        '
        Me.tsmALBUM_OPTION.Name = "tsmALBUM_OPTION"
        Me.tsmALBUM_OPTION.Size = New System.Drawing.Size(167, 22)
        Me.tsmALBUM_OPTION.Text = "オプション"
        '
        'timFileDragDropProc
        '
        Me.timFileDragDropProc.Interval = 1
        '
        'imlICON45
        '
        Me.imlICON45.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlICON45.ImageSize = New System.Drawing.Size(45, 45)
        Me.imlICON45.TransparentColor = System.Drawing.Color.Transparent
        '
        'ctmLIBRARY
        '
        Me.ctmLIBRARY.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctmLIBRARY_ALBUM_MANAGER, Me.ctmLIBRARY_TAG_MANAGER, Me.ctmLIBRARY_QUEUE_MANAGER, Me.ctmLIBRARY_KEYWORD_MANAGER, Me.ctmLIBRARY_TRUSH_CLEAR})
        Me.ctmLIBRARY.Name = "ctmLIBRARY"
        Me.ctmLIBRARY.Size = New System.Drawing.Size(153, 114)
        '
        'ctmLIBRARY_ALBUM_MANAGER
        '
        Me.ctmLIBRARY_ALBUM_MANAGER.Name = "ctmLIBRARY_ALBUM_MANAGER"
        Me.ctmLIBRARY_ALBUM_MANAGER.Size = New System.Drawing.Size(152, 22)
        Me.ctmLIBRARY_ALBUM_MANAGER.Text = "アルバムの管理"
        '
        'ctmLIBRARY_TAG_MANAGER
        '
        Me.ctmLIBRARY_TAG_MANAGER.Name = "ctmLIBRARY_TAG_MANAGER"
        Me.ctmLIBRARY_TAG_MANAGER.Size = New System.Drawing.Size(152, 22)
        Me.ctmLIBRARY_TAG_MANAGER.Text = "タグの管理"
        '
        'ctmLIBRARY_QUEUE_MANAGER
        '
        Me.ctmLIBRARY_QUEUE_MANAGER.Name = "ctmLIBRARY_QUEUE_MANAGER"
        Me.ctmLIBRARY_QUEUE_MANAGER.Size = New System.Drawing.Size(152, 22)
        Me.ctmLIBRARY_QUEUE_MANAGER.Text = "キューの管理"
        '
        'ctmLIBRARY_KEYWORD_MANAGER
        '
        Me.ctmLIBRARY_KEYWORD_MANAGER.Name = "ctmLIBRARY_KEYWORD_MANAGER"
        Me.ctmLIBRARY_KEYWORD_MANAGER.Size = New System.Drawing.Size(152, 22)
        Me.ctmLIBRARY_KEYWORD_MANAGER.Text = "キーワードの管理"
        '
        'ctmLIBRARY_TRUSH_CLEAR
        '
        Me.ctmLIBRARY_TRUSH_CLEAR.Name = "ctmLIBRARY_TRUSH_CLEAR"
        Me.ctmLIBRARY_TRUSH_CLEAR.Size = New System.Drawing.Size(152, 22)
        Me.ctmLIBRARY_TRUSH_CLEAR.Text = "ゴミ箱を空にする"
        '
        'ctmTRUSH
        '
        Me.ctmTRUSH.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTRUSH_ORGALBUM_RECOVERY, Me.ToolStripSeparator18, Me.tsmTRUSH_NEWALBUM_RECOVERY})
        Me.ctmTRUSH.Name = "ctmALBUM"
        Me.ctmTRUSH.Size = New System.Drawing.Size(167, 54)
        '
        'tsmTRUSH_ORGALBUM_RECOVERY
        '
        Me.tsmTRUSH_ORGALBUM_RECOVERY.Name = "tsmTRUSH_ORGALBUM_RECOVERY"
        Me.tsmTRUSH_ORGALBUM_RECOVERY.Size = New System.Drawing.Size(166, 22)
        Me.tsmTRUSH_ORGALBUM_RECOVERY.Text = "元のアルバムに復元"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(163, 6)
        '
        'tsmTRUSH_NEWALBUM_RECOVERY
        '
        Me.tsmTRUSH_NEWALBUM_RECOVERY.Name = "tsmTRUSH_NEWALBUM_RECOVERY"
        Me.tsmTRUSH_NEWALBUM_RECOVERY.Size = New System.Drawing.Size(166, 22)
        Me.tsmTRUSH_NEWALBUM_RECOVERY.Text = "新規アルバムに復元"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'ctmNOTIFY
        '
        Me.ctmNOTIFY.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.ctmNOTIFY.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNOTIFY_IMPORT, Me.ToolStripSeparator27, Me.tsmNOTIFY_RESUME_WINDOW, Me.ToolStripSeparator42, Me.tsmNOTIFY_END})
        Me.ctmNOTIFY.Name = "ctmMENU"
        Me.ctmNOTIFY.Size = New System.Drawing.Size(138, 82)
        '
        'tsmNOTIFY_IMPORT
        '
        Me.tsmNOTIFY_IMPORT.MergeIndex = 2
        Me.tsmNOTIFY_IMPORT.Name = "tsmNOTIFY_IMPORT"
        Me.tsmNOTIFY_IMPORT.Size = New System.Drawing.Size(137, 22)
        Me.tsmNOTIFY_IMPORT.Text = "インポート"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(134, 6)
        '
        'tsmNOTIFY_RESUME_WINDOW
        '
        Me.tsmNOTIFY_RESUME_WINDOW.Name = "tsmNOTIFY_RESUME_WINDOW"
        Me.tsmNOTIFY_RESUME_WINDOW.Size = New System.Drawing.Size(137, 22)
        Me.tsmNOTIFY_RESUME_WINDOW.Text = "ウィンドウ復元"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(134, 6)
        '
        'tsmNOTIFY_END
        '
        Me.tsmNOTIFY_END.MergeIndex = 2
        Me.tsmNOTIFY_END.Name = "tsmNOTIFY_END"
        Me.tsmNOTIFY_END.Size = New System.Drawing.Size(137, 22)
        Me.tsmNOTIFY_END.Text = "終了"
        '
        'ctmTAG
        '
        Me.ctmTAG.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTAG_OPEN, Me.ToolStripSeparator73, Me.tsmTAG_OPEN_APP, Me.ToolStripSeparator46, Me.tsmTAG_HIDE, Me.ToolStripSeparator62, Me.ToolStripMenuItem3, Me.ToolStripSeparator63, Me.tsmTAG_REPLACE, Me.tsmTAG_REMOVE, Me.ToolStripSeparator7, Me.tsmTAG_OPTION})
        Me.ctmTAG.Name = "ctmALBUM"
        Me.ctmTAG.Size = New System.Drawing.Size(168, 188)
        '
        'tsmTAG_OPEN
        '
        Me.tsmTAG_OPEN.Name = "tsmTAG_OPEN"
        Me.tsmTAG_OPEN.Size = New System.Drawing.Size(167, 22)
        Me.tsmTAG_OPEN.Text = "展開"
        '
        'ToolStripSeparator73
        '
        Me.ToolStripSeparator73.Name = "ToolStripSeparator73"
        Me.ToolStripSeparator73.Size = New System.Drawing.Size(164, 6)
        '
        'tsmTAG_OPEN_APP
        '
        Me.tsmTAG_OPEN_APP.Name = "tsmTAG_OPEN_APP"
        Me.tsmTAG_OPEN_APP.Size = New System.Drawing.Size(167, 22)
        Me.tsmTAG_OPEN_APP.Text = "外部プログラムで開く"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(164, 6)
        '
        'tsmTAG_HIDE
        '
        Me.tsmTAG_HIDE.Name = "tsmTAG_HIDE"
        Me.tsmTAG_HIDE.Size = New System.Drawing.Size(167, 22)
        Me.tsmTAG_HIDE.Text = "ライブラリから非表示"
        '
        'ToolStripSeparator62
        '
        Me.ToolStripSeparator62.Name = "ToolStripSeparator62"
        Me.ToolStripSeparator62.Size = New System.Drawing.Size(164, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTAG_SYSTEMKEY_UPD, Me.tsmTAG_SYSTEMKEY_UPD2, Me.tsmTAG_SYSTEMKEY_UPD3})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem3.Text = "特殊処理"
        '
        'tsmTAG_SYSTEMKEY_UPD
        '
        Me.tsmTAG_SYSTEMKEY_UPD.Name = "tsmTAG_SYSTEMKEY_UPD"
        Me.tsmTAG_SYSTEMKEY_UPD.Size = New System.Drawing.Size(172, 22)
        Me.tsmTAG_SYSTEMKEY_UPD.Text = "システムキー更新(α)"
    End Sub

End Class
