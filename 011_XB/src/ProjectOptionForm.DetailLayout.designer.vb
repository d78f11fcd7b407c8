Partial Public Class ProjectOptionForm
    Inherits csCore.Forms.csDialogBaseForm

    '''<summary>
    ''' デザイナー サポートに必要なメソッドです。
    ''' このメソッドの内容をコード エディターで変更しないでください。
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'GroupBox11
        '
        Me.GroupBox11.Size = New System.Drawing.Size(289, 122)
        Me.GroupBox11.TabIndex = 26
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "使用する表示方法"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(17, 83)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(266, 32)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "※使用する表示方法が変更されると" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　強制的にプロジェクトの" & _
            "再読込が行われます"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUSE_VIEWMODE_WIN_TILE
        '
        Me.chkUSE_VIEWMODE_WIN_TILE.Location = New System.Drawing.Point(19, 61)
        Me.chkUSE_VIEWMODE_WIN_TILE.Name = "chkUSE_VIEWMODE_WIN_TILE"
        Me.chkUSE_VIEWMODE_WIN_TILE.Size = New System.Drawing.Size(223, 19)
        Me.chkUSE_VIEWMODE_WIN_TILE.TabIndex = 14
        Me.chkUSE_VIEWMODE_WIN_TILE.Text = "タイル (Ver.1.4で削除されました)"
        Me.chkUSE_VIEWMODE_WIN_TILE.UseVisualStyleBackColor = True
        '
        'chkUSE_VIEWMODE_XB_THUMBNAIL
        '
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL.Enabled = False
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL.Location = New System.Drawing.Point(19, 18)
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL.Name = "chkUSE_VIEWMODE_XB_THUMBNAIL"
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL.Size = New System.Drawing.Size(199, 19)
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL.TabIndex = 12
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL.Text = "サムネイル (変更不可)"
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL.UseVisualStyleBackColor = True
        '
        'chkUSE_VIEWMODE_WIN_DETAIL
        '
        Me.chkUSE_VIEWMODE_WIN_DETAIL.Location = New System.Drawing.Point(19, 39)
        Me.chkUSE_VIEWMODE_WIN_DETAIL.Name = "chkUSE_VIEWMODE_WIN_DETAIL"
        Me.chkUSE_VIEWMODE_WIN_DETAIL.Size = New System.Drawing.Size(138, 19)
        Me.chkUSE_VIEWMODE_WIN_DETAIL.TabIndex = 13
        Me.chkUSE_VIEWMODE_WIN_DETAIL.Text = "詳細"
        Me.chkUSE_VIEWMODE_WIN_DETAIL.UseVisualStyleBackColor = True
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.Label57)
        Me.TabPage18.Controls.Add(Me.GroupBox16)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(587, 385)
        Me.TabPage18.TabIndex = 1
        Me.TabPage18.Text = "検索"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label57.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Red
        Me.Label57.Location = New System.Drawing.Point(14, 16)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(558, 53)
        Me.Label57.TabIndex = 63
        Me.Label57.Text = "工事中"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.CheckedListBox2)
        Me.GroupBox16.Location = New System.Drawing.Point(401, 16)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(171, 164)
        Me.GroupBox16.TabIndex = 21
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "「検索」コマンドの対象範囲"
        Me.GroupBox16.Visible = False
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.CheckOnClick = True
        Me.CheckedListBox2.FormattingEnabled = True
        Me.CheckedListBox2.Items.AddRange(New Object() {"アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "ハッシュ", "幅", "高さ", "タグ", "キーワード"})
        Me.CheckedListBox2.Location = New System.Drawing.Point(14, 20)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(144, 130)
        Me.CheckedListBox2.TabIndex = 0
        '
        'TabPage24
        '
        Me.TabPage24.Controls.Add(Me.chkDISPFILELIMIT)
        Me.TabPage24.Controls.Add(Me.GroupBox30)
        Me.TabPage24.Location = New System.Drawing.Point(4, 22)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Size = New System.Drawing.Size(587, 385)
        Me.TabPage24.TabIndex = 5
        Me.TabPage24.Text = "表示数制限"
        Me.TabPage24.UseVisualStyleBackColor = True
        '
        'chkDISPFILELIMIT
        '
        Me.chkDISPFILELIMIT.Location = New System.Drawing.Point(16, 16)
        Me.chkDISPFILELIMIT.Name = "chkDISPFILELIMIT"
        Me.chkDISPFILELIMIT.Size = New System.Drawing.Size(216, 19)
        Me.chkDISPFILELIMIT.TabIndex = 13
        Me.chkDISPFILELIMIT.Text = "表示数の制限を行う"
        Me.chkDISPFILELIMIT.UseVisualStyleBackColor = True
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.Label46)
        Me.GroupBox30.Controls.Add(Me.nudDISPFILELIMITMINIALBUM)
        Me.GroupBox30.Controls.Add(Me.Label45)
        Me.GroupBox30.Controls.Add(Me.nudDISPFILELIMITTAG)
        Me.GroupBox30.Controls.Add(Me.Label44)
        Me.GroupBox30.Controls.Add(Me.nudDISPFILELIMITFIND)
        Me.GroupBox30.Controls.Add(Me.Label43)
        Me.GroupBox30.Controls.Add(Me.nudDISPFILELIMITALBUM)
        Me.GroupBox30.Location = New System.Drawing.Point(13, 41)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(208, 133)
        Me.GroupBox30.TabIndex = 12
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "設定"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(17, 99)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(110, 19)
        Me.Label46.TabIndex = 39
        Me.Label46.Text = "ミニアルバム表示時"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDISPFILELIMITMINIALBUM
        '
        Me.nudDISPFILELIMITMINIALBUM.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudDISPFILELIMITMINIALBUM.Location = New System.Drawing.Point(133, 99)
        Me.nudDISPFILELIMITMINIALBUM.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudDISPFILELIMITMINIALBUM.Name = "nudDISPFILELIMITMINIALBUM"
        Me.nudDISPFILELIMITMINIALBUM.Size = New System.Drawing.Size(62, 19)
        Me.nudDISPFILELIMITMINIALBUM.TabIndex = 38
        Me.nudDISPFILELIMITMINIALBUM.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(17, 74)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(110, 19)
        Me.Label45.TabIndex = 37
        Me.Label45.Text = "タグ指定検索時"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDISPFILELIMITTAG
        '
        Me.nudDISPFILELIMITTAG.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudDISPFILELIMITTAG.Location = New System.Drawing.Point(133, 74)
        Me.nudDISPFILELIMITTAG.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudDISPFILELIMITTAG.Name = "nudDISPFILELIMITTAG"
        Me.nudDISPFILELIMITTAG.Size = New System.Drawing.Size(62, 19)
        Me.nudDISPFILELIMITTAG.TabIndex = 36
        Me.nudDISPFILELIMITTAG.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(17, 50)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(110, 19)
        Me.Label44.TabIndex = 35
        Me.Label44.Text = "検索コマンド時"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDISPFILELIMITFIND
        '
        Me.nudDISPFILELIMITFIND.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudDISPFILELIMITFIND.Location = New System.Drawing.Point(133, 50)
        Me.nudDISPFILELIMITFIND.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudDISPFILELIMITFIND.Name = "nudDISPFILELIMITFIND"
        Me.nudDISPFILELIMITFIND.Size = New System.Drawing.Size(62, 19)
        Me.nudDISPFILELIMITFIND.TabIndex = 34
        Me.nudDISPFILELIMITFIND.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(17, 25)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(110, 19)
        Me.Label43.TabIndex = 33
        Me.Label43.Text = "アルバム表示時"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDISPFILELIMITALBUM
        '
        Me.nudDISPFILELIMITALBUM.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudDISPFILELIMITALBUM.Location = New System.Drawing.Point(133, 25)
        Me.nudDISPFILELIMITALBUM.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudDISPFILELIMITALBUM.Name = "nudDISPFILELIMITALBUM"
        Me.nudDISPFILELIMITALBUM.Size = New System.Drawing.Size(62, 19)
        Me.nudDISPFILELIMITALBUM.TabIndex = 32
        Me.nudDISPFILELIMITALBUM.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'TabPage23
        '
        Me.TabPage23.Controls.Add(Me.nudTHUMBNAILQUALITY)
        Me.TabPage23.Controls.Add(Me.Label49)
        Me.TabPage23.Controls.Add(Me.GroupBox29)
        Me.TabPage23.Controls.Add(Me.cmdTHUMBNAILREBUILD)
        Me.TabPage23.Controls.Add(Me.nudTHUMBNAILSIZE)
        Me.TabPage23.Controls.Add(Me.GroupBox7)
        Me.TabPage23.Controls.Add(Me.Label16)
        Me.TabPage23.Location = New System.Drawing.Point(4, 22)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Size = New System.Drawing.Size(587, 385)
        Me.TabPage23.TabIndex = 4
        Me.TabPage23.Text = "サムネイル設定"
        Me.TabPage23.UseVisualStyleBackColor = True
        '
        'nudTHUMBNAILQUALITY
        '
        Me.nudTHUMBNAILQUALITY.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudTHUMBNAILQUALITY.Location = New System.Drawing.Point(297, 20)
        Me.nudTHUMBNAILQUALITY.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTHUMBNAILQUALITY.Name = "nudTHUMBNAILQUALITY"
        Me.nudTHUMBNAILQUALITY.Size = New System.Drawing.Size(42, 19)
        Me.nudTHUMBNAILQUALITY.TabIndex = 22
        Me.nudTHUMBNAILQUALITY.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(203, 19)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(96, 19)
        Me.Label49.TabIndex = 23
        Me.Label49.Text = "サムネイルの品質"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_9)
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_7)
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_6)
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_5)
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_4)
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_3)
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_2)
        Me.GroupBox29.Controls.Add(Me.rdoTHUMBNAILSCALETYPE_1)
        Me.GroupBox29.Location = New System.Drawing.Point(13, 54)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(243, 199)
        Me.GroupBox29.TabIndex = 21
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "サムネイルの拡縮補完方法"
        '
        'rdoTHUMBNAILSCALETYPE_9
        '
        Me.rdoTHUMBNAILSCALETYPE_9.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_9.Location = New System.Drawing.Point(16, 172)
        Me.rdoTHUMBNAILSCALETYPE_9.Name = "rdoTHUMBNAILSCALETYPE_9"
        Me.rdoTHUMBNAILSCALETYPE_9.Size = New System.Drawing.Size(54, 16)
        Me.rdoTHUMBNAILSCALETYPE_9.TabIndex = 9
        Me.rdoTHUMBNAILSCALETYPE_9.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_9.Text = "その他"
        Me.rdoTHUMBNAILSCALETYPE_9.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAILSCALETYPE_7
        '
        Me.rdoTHUMBNAILSCALETYPE_7.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_7.Location = New System.Drawing.Point(16, 150)
        Me.rdoTHUMBNAILSCALETYPE_7.Name = "rdoTHUMBNAILSCALETYPE_7"
        Me.rdoTHUMBNAILSCALETYPE_7.Size = New System.Drawing.Size(119, 16)
        Me.rdoTHUMBNAILSCALETYPE_7.TabIndex = 8
        Me.rdoTHUMBNAILSCALETYPE_7.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_7.Text = "高品質双三次補完"
        Me.rdoTHUMBNAILSCALETYPE_7.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAILSCALETYPE_6
        '
        Me.rdoTHUMBNAILSCALETYPE_6.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_6.Location = New System.Drawing.Point(16, 128)
        Me.rdoTHUMBNAILSCALETYPE_6.Name = "rdoTHUMBNAILSCALETYPE_6"
        Me.rdoTHUMBNAILSCALETYPE_6.Size = New System.Drawing.Size(119, 16)
        Me.rdoTHUMBNAILSCALETYPE_6.TabIndex = 7
        Me.rdoTHUMBNAILSCALETYPE_6.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_6.Text = "高品質双一次補完"
        Me.rdoTHUMBNAILSCALETYPE_6.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAILSCALETYPE_5
        '
        Me.rdoTHUMBNAILSCALETYPE_5.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_5.Location = New System.Drawing.Point(16, 106)
        Me.rdoTHUMBNAILSCALETYPE_5.Name = "rdoTHUMBNAILSCALETYPE_5"
        Me.rdoTHUMBNAILSCALETYPE_5.Size = New System.Drawing.Size(83, 16)
        Me.rdoTHUMBNAILSCALETYPE_5.TabIndex = 6
        Me.rdoTHUMBNAILSCALETYPE_5.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_5.Text = "高品質補完"
        Me.rdoTHUMBNAILSCALETYPE_5.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAILSCALETYPE_4
        '
        Me.rdoTHUMBNAILSCALETYPE_4.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_4.Location = New System.Drawing.Point(16, 84)
        Me.rdoTHUMBNAILSCALETYPE_4.Name = "rdoTHUMBNAILSCALETYPE_4"
        Me.rdoTHUMBNAILSCALETYPE_4.Size = New System.Drawing.Size(115, 16)
        Me.rdoTHUMBNAILSCALETYPE_4.TabIndex = 5
        Me.rdoTHUMBNAILSCALETYPE_4.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_4.Text = "双三次補完(既定)"
        Me.rdoTHUMBNAILSCALETYPE_4.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAILSCALETYPE_3
        '
        Me.rdoTHUMBNAILSCALETYPE_3.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_3.Location = New System.Drawing.Point(16, 62)
        Me.rdoTHUMBNAILSCALETYPE_3.Name = "rdoTHUMBNAILSCALETYPE_3"
        Me.rdoTHUMBNAILSCALETYPE_3.Size = New System.Drawing.Size(83, 16)
        Me.rdoTHUMBNAILSCALETYPE_3.TabIndex = 4
        Me.rdoTHUMBNAILSCALETYPE_3.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_3.Text = "双一次補完"
        Me.rdoTHUMBNAILSCALETYPE_3.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAILSCALETYPE_2
        '
        Me.rdoTHUMBNAILSCALETYPE_2.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoTHUMBNAILSCALETYPE_2.Name = "rdoTHUMBNAILSCALETYPE_2"
        Me.rdoTHUMBNAILSCALETYPE_2.Size = New System.Drawing.Size(83, 16)
        Me.rdoTHUMBNAILSCALETYPE_2.TabIndex = 3
        Me.rdoTHUMBNAILSCALETYPE_2.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_2.Text = "最近傍補完"
        Me.rdoTHUMBNAILSCALETYPE_2.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAILSCALETYPE_1
        '
        Me.rdoTHUMBNAILSCALETYPE_1.AutoSize = True
        Me.rdoTHUMBNAILSCALETYPE_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoTHUMBNAILSCALETYPE_1.Name = "rdoTHUMBNAILSCALETYPE_1"
        Me.rdoTHUMBNAILSCALETYPE_1.Size = New System.Drawing.Size(83, 16)
        Me.rdoTHUMBNAILSCALETYPE_1.TabIndex = 0
        Me.rdoTHUMBNAILSCALETYPE_1.TabStop = True
        Me.rdoTHUMBNAILSCALETYPE_1.Text = "低品質補完"
        Me.rdoTHUMBNAILSCALETYPE_1.UseVisualStyleBackColor = True
        '
        'cmdTHUMBNAILREBUILD
        '
        Me.cmdTHUMBNAILREBUILD.Location = New System.Drawing.Point(483, 20)
        Me.cmdTHUMBNAILREBUILD.Name = "cmdTHUMBNAILREBUILD"
        Me.cmdTHUMBNAILREBUILD.Size = New System.Drawing.Size(59, 20)
        Me.cmdTHUMBNAILREBUILD.TabIndex = 19
        Me.cmdTHUMBNAILREBUILD.Text = "再構築"
        Me.cmdTHUMBNAILREBUILD.UseVisualStyleBackColor = True
        Me.cmdTHUMBNAILREBUILD.Visible = False
        '
        'nudTHUMBNAILSIZE
        '
        Me.nudTHUMBNAILSIZE.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudTHUMBNAILSIZE.Location = New System.Drawing.Point(155, 19)
        Me.nudTHUMBNAILSIZE.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudTHUMBNAILSIZE.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudTHUMBNAILSIZE.Name = "nudTHUMBNAILSIZE"
        Me.nudTHUMBNAILSIZE.Size = New System.Drawing.Size(42, 19)
        Me.nudTHUMBNAILSIZE.TabIndex = 19
        Me.nudTHUMBNAILSIZE.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label42)
        Me.GroupBox7.Controls.Add(Me.lblTHUMBNAILFILECOUNT)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.lblTHUMBNAILDISKSIZE)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.cmdTHUMBNAILINFODISP)
        Me.GroupBox7.Location = New System.Drawing.Point(13, 311)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(463, 61)
        Me.GroupBox7.TabIndex = 20
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "サムネイルの管理"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(14, 25)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(114, 19)
        Me.Label42.TabIndex = 25
        Me.Label42.Text = "現在のサムネイル情報"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTHUMBNAILFILECOUNT
        '
        Me.lblTHUMBNAILFILECOUNT.Location = New System.Drawing.Point(309, 25)
        Me.lblTHUMBNAILFILECOUNT.Name = "lblTHUMBNAILFILECOUNT"
        Me.lblTHUMBNAILFILECOUNT.Size = New System.Drawing.Size(72, 19)
        Me.lblTHUMBNAILFILECOUNT.TabIndex = 24
        Me.lblTHUMBNAILFILECOUNT.Text = "FILECOUNT"
        Me.lblTHUMBNAILFILECOUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(240, 25)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 19)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "ファイル数"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTHUMBNAILDISKSIZE
        '
        Me.lblTHUMBNAILDISKSIZE.Location = New System.Drawing.Point(177, 25)
        Me.lblTHUMBNAILDISKSIZE.Name = "lblTHUMBNAILDISKSIZE"
        Me.lblTHUMBNAILDISKSIZE.Size = New System.Drawing.Size(57, 19)
        Me.lblTHUMBNAILDISKSIZE.TabIndex = 22
        Me.lblTHUMBNAILDISKSIZE.Text = "DISKSIZE"
        Me.lblTHUMBNAILDISKSIZE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(140, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 19)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "容量"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdTHUMBNAILINFODISP
        '
        Me.cmdTHUMBNAILINFODISP.Location = New System.Drawing.Point(387, 24)
        Me.cmdTHUMBNAILINFODISP.Name = "cmdTHUMBNAILINFODISP"
        Me.cmdTHUMBNAILINFODISP.Size = New System.Drawing.Size(59, 20)
        Me.cmdTHUMBNAILINFODISP.TabIndex = 26
        Me.cmdTHUMBNAILINFODISP.Text = "表示"
        Me.cmdTHUMBNAILINFODISP.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(11, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(138, 19)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "作成するサムネイルのサイズ"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.GroupBox24)
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.GroupBox27)
        Me.TabPage3.Controls.Add(Me.GroupBox19)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(587, 385)
        Me.TabPage3.TabIndex = 6
        Me.TabPage3.Text = "システム動作設定"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(13, 335)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(276, 32)
        Me.Label28.TabIndex = 39
        Me.Label28.Text = "※このタブの設定が変更されると" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　強制的にプロジェクトの" & _
            "再読込が行われます"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.rdoPCLVIEWIMAGESOURCEOPTION_3)
        Me.GroupBox24.Controls.Add(Me.rdoPCLVIEWIMAGESOURCEOPTION_2)
        Me.GroupBox24.Controls.Add(Me.rdoPCLVIEWIMAGESOURCEOPTION_1)
        Me.GroupBox24.Location = New System.Drawing.Point(277, 17)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(131, 84)
        Me.GroupBox24.TabIndex = 15
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "画像のソース"
        '
        'rdoPCLVIEWIMAGESOURCEOPTION_3
        '
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.AutoSize = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.Location = New System.Drawing.Point(16, 62)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.Name = "rdoPCLVIEWIMAGESOURCEOPTION_3"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.TabIndex = 4
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.TabStop = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.Text = "自動判別"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3.UseVisualStyleBackColor = True
        '
        'rdoPCLVIEWIMAGESOURCEOPTION_2
        '
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.AutoSize = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Name = "rdoPCLVIEWIMAGESOURCEOPTION_2"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Size = New System.Drawing.Size(69, 16)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.TabIndex = 3
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.TabStop = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Text = "オリジナル"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.UseVisualStyleBackColor = True
        '
        'rdoPCLVIEWIMAGESOURCEOPTION_1
        '
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.AutoSize = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Name = "rdoPCLVIEWIMAGESOURCEOPTION_1"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Size = New System.Drawing.Size(104, 16)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.TabIndex = 0
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.TabStop = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Text = "サムネイル(既定)"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rdoDISP_FILE_SYNC_OPTION_2)
        Me.GroupBox9.Controls.Add(Me.rdoDISP_FILE_SYNC_OPTION_1)
        Me.GroupBox9.Location = New System.Drawing.Point(414, 17)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(160, 64)
        Me.GroupBox9.TabIndex = 25
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "サムネイルの読込方法"
        '
        'rdoDISP_FILE_SYNC_OPTION_2
        '
        Me.rdoDISP_FILE_SYNC_OPTION_2.AutoSize = True
        Me.rdoDISP_FILE_SYNC_OPTION_2.Location = New System.Drawing.Point(19, 41)
        Me.rdoDISP_FILE_SYNC_OPTION_2.Name = "rdoDISP_FILE_SYNC_OPTION_2"
        Me.rdoDISP_FILE_SYNC_OPTION_2.Size = New System.Drawing.Size(115, 16)
        Me.rdoDISP_FILE_SYNC_OPTION_2.TabIndex = 9
        Me.rdoDISP_FILE_SYNC_OPTION_2.TabStop = True
        Me.rdoDISP_FILE_SYNC_OPTION_2.Text = "非同期読込(既定)"
        Me.rdoDISP_FILE_SYNC_OPTION_2.UseVisualStyleBackColor = True
        '
        'rdoDISP_FILE_SYNC_OPTION_1
        '
        Me.rdoDISP_FILE_SYNC_OPTION_1.AutoSize = True
        Me.rdoDISP_FILE_SYNC_OPTION_1.Location = New System.Drawing.Point(19, 20)
        Me.rdoDISP_FILE_SYNC_OPTION_1.Name = "rdoDISP_FILE_SYNC_OPTION_1"
        Me.rdoDISP_FILE_SYNC_OPTION_1.Size = New System.Drawing.Size(71, 16)
        Me.rdoDISP_FILE_SYNC_OPTION_1.TabIndex = 8
        Me.rdoDISP_FILE_SYNC_OPTION_1.TabStop = True
        Me.rdoDISP_FILE_SYNC_OPTION_1.Text = "同期読込"
        Me.rdoDISP_FILE_SYNC_OPTION_1.UseVisualStyleBackColor = True
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.rdoTHUMBNAIL_BITMAP_MEMORY_2)
        Me.GroupBox27.Controls.Add(Me.rdoTHUMBNAIL_BITMAP_MEMORY_1)
        Me.GroupBox27.Controls.Add(Me.rdoTHUMBNAIL_BITMAP_MEMORY_3)
        Me.GroupBox27.Location = New System.Drawing.Point(15, 17)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(256, 84)
        Me.GroupBox27.TabIndex = 25
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "画面展開時のサムネイルの保持"
        '
        'rdoTHUMBNAIL_BITMAP_MEMORY_2
        '
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.AutoSize = True
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.Location = New System.Drawing.Point(19, 40)
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.Name = "rdoTHUMBNAIL_BITMAP_MEMORY_2"
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.Size = New System.Drawing.Size(170, 16)
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.TabIndex = 9
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.TabStop = True
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.Text = "表示用サムネイルを保持しない"
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAIL_BITMAP_MEMORY_1
        '
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.AutoSize = True
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.Location = New System.Drawing.Point(19, 62)
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.Name = "rdoTHUMBNAIL_BITMAP_MEMORY_1"
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.Size = New System.Drawing.Size(66, 16)
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.TabIndex = 8
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.TabStop = True
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.Text = "保持する"
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1.UseVisualStyleBackColor = True
        '
        'rdoTHUMBNAIL_BITMAP_MEMORY_3
        '
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.AutoSize = True
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.Location = New System.Drawing.Point(19, 18)
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.Name = "rdoTHUMBNAIL_BITMAP_MEMORY_3"
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.Size = New System.Drawing.Size(197, 16)
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.TabIndex = 10
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.TabStop = True
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.Text = "全てのサムネイルを保持しない(既定)"
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.RadioButton4)
        Me.GroupBox19.Controls.Add(Me.RadioButton5)
        Me.GroupBox19.Location = New System.Drawing.Point(321, 304)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(253, 64)
        Me.GroupBox19.TabIndex = 26
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "画像表示状態の保持"
        Me.GroupBox19.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(19, 39)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(220, 16)
        Me.RadioButton4.TabIndex = 9
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "各表示状態を保持し、再描画する(既定)"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(19, 18)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(191, 16)
        Me.RadioButton5.TabIndex = 8
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "切り替えの度に消去し、再描画する"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.rdoPCLVIEWDISPTIMINGOPTION_2)
        Me.GroupBox22.Controls.Add(Me.rdoPCLVIEWDISPTIMINGOPTION_1)
        Me.GroupBox22.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(126, 65)
        Me.GroupBox22.TabIndex = 14
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "画像の表示タイミング"
        Me.GroupBox22.Visible = False
        '
        'rdoPCLVIEWDISPTIMINGOPTION_2
        '
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.AutoSize = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Name = "rdoPCLVIEWDISPTIMINGOPTION_2"
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Size = New System.Drawing.Size(47, 16)
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.TabIndex = 3
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.TabStop = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Text = "一括"
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.UseVisualStyleBackColor = True
        '
        'rdoPCLVIEWDISPTIMINGOPTION_1
        '
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.AutoSize = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Name = "rdoPCLVIEWDISPTIMINGOPTION_1"
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Size = New System.Drawing.Size(79, 16)
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.TabIndex = 0
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.TabStop = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Text = "順次(既定)"
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Button2)
        Me.GroupBox17.Controls.Add(Me.Button4)
        Me.GroupBox17.Controls.Add(Me.Label34)
        Me.GroupBox17.Controls.Add(Me.Label35)
        Me.GroupBox17.Controls.Add(Me.Label36)
        Me.GroupBox17.Controls.Add(Me.Label37)
        Me.GroupBox17.Controls.Add(Me.CheckBox9)
        Me.GroupBox17.Location = New System.Drawing.Point(136, 3)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(337, 70)
        Me.GroupBox17.TabIndex = 13
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "ビューブレイカー"
        Me.GroupBox17.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(270, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(53, 19)
        Me.Button2.TabIndex = 48
        Me.Button2.Text = "初期値"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(121, 40)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(53, 19)
        Me.Button4.TabIndex = 47
        Me.Button4.Text = "初期値"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Location = New System.Drawing.Point(231, 40)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(36, 19)
        Me.Label34.TabIndex = 46
        Me.ttpMSG.SetToolTip(Me.Label34, "クリックするとカラーダイアログが表示されます")
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(184, 40)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 19)
        Me.Label35.TabIndex = 45
        Me.Label35.Text = "前景色"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Location = New System.Drawing.Point(82, 40)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(36, 19)
        Me.Label36.TabIndex = 44
        Me.ttpMSG.SetToolTip(Me.Label36, "クリックするとカラーダイアログが表示されます")
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(36, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(51, 19)
        Me.Label37.TabIndex = 43
        Me.Label37.Text = "背景色"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(16, 18)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(71, 19)
        Me.CheckBox9.TabIndex = 11
        Me.CheckBox9.Text = "挿入する"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(457, 485)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(89, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(552, 485)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 2
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.GroupBox22)
        Me.Panel7.Controls.Add(Me.GroupBox17)
        Me.Panel7.Location = New System.Drawing.Point(12, 478)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(431, 36)
        Me.Panel7.TabIndex = 3
        Me.Panel7.Visible = False
        '
        'ProjectOptionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 515)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabOPTION)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProjectOptionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "オプション"
        Me.tabOPTION.ResumeLayout(False)
        Me.tapPROJECTDESIGN.ResumeLayout(False)
        Me.pnlPROJECTDESIGN1.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        CType(Me.tckMINISLIDEVIEW_SLIDETIME, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tckMINISLIDEVIEW_SIZE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.grpVIEWBACKOPT.ResumeLayout(False)
        Me.grpVIEWBACKOPT.PerformLayout()
        CType(Me.nudVIEWPADDING_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.nudPCLSHADOWDEPTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nudPCLSIZE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPCLPADDING, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPCLMARGIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tckPCLBACKCLR_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage14.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        CType(Me.nudIMVTHUMBNAIL_SIZE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.tckIMVBACKCLR_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox34.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox44.PerformLayout()
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox40.ResumeLayout(False)
        Me.GroupBox40.PerformLayout()
        Me.tapPROJECTIMPORT.ResumeLayout(False)
        Me.pnlPROJECTIMPORT.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.tapPROJECTFOLDER.ResumeLayout(False)
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.tapPROJECTACTION.ResumeLayout(False)
        Me.pnlPROJECTACTION.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox38.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tapPROJECTLCM.ResumeLayout(False)
        Me.tapPROJECTDETAIL.ResumeLayout(False)
        Me.pnlPROJECTDETAIL.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.TabPage24.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        CType(Me.nudDISPFILELIMITMINIALBUM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDISPFILELIMITTAG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDISPFILELIMITFIND, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDISPFILELIMITALBUM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage23.ResumeLayout(False)
        CType(Me.nudTHUMBNAILQUALITY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        CType(Me.nudTHUMBNAILSIZE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
