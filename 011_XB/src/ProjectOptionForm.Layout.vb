Partial Class ProjectOptionForm
    Inherits csCore.Forms.csDialogBaseForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'GroupBox44
        '
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(346, 64)
        Me.GroupBox44.TabIndex = 14
        Me.GroupBox44.TabStop = False
        Me.GroupBox44.Text = "「既存アルバムに画像を移動」コマンドのアルバム表示対象"
        '
        'chkCTX_ALBUM_OPT_1
        '
        Me.chkCTX_ALBUM_OPT_1.Location = New System.Drawing.Point(11, 39)
        Me.chkCTX_ALBUM_OPT_1.Name = "chkCTX_ALBUM_OPT_1"
        Me.chkCTX_ALBUM_OPT_1.Size = New System.Drawing.Size(197, 19)
        Me.chkCTX_ALBUM_OPT_1.TabIndex = 13
        Me.chkCTX_ALBUM_OPT_1.Text = "アルバムグループ別に表示する"
        Me.chkCTX_ALBUM_OPT_1.UseVisualStyleBackColor = True
        '
        'rdoCTX_ALBUM_OPT_3
        '
        Me.rdoCTX_ALBUM_OPT_3.AutoSize = True
        Me.rdoCTX_ALBUM_OPT_3.Location = New System.Drawing.Point(225, 18)
        Me.rdoCTX_ALBUM_OPT_3.Name = "rdoCTX_ALBUM_OPT_3"
        Me.rdoCTX_ALBUM_OPT_3.Size = New System.Drawing.Size(104, 16)
        Me.rdoCTX_ALBUM_OPT_3.TabIndex = 8
        Me.rdoCTX_ALBUM_OPT_3.TabStop = True
        Me.rdoCTX_ALBUM_OPT_3.Text = "リスト表示分のみ"
        Me.rdoCTX_ALBUM_OPT_3.UseVisualStyleBackColor = True
        '
        'rdoCTX_ALBUM_OPT_2
        '
        Me.rdoCTX_ALBUM_OPT_2.AutoSize = True
        Me.rdoCTX_ALBUM_OPT_2.Location = New System.Drawing.Point(100, 18)
        Me.rdoCTX_ALBUM_OPT_2.Name = "rdoCTX_ALBUM_OPT_2"
        Me.rdoCTX_ALBUM_OPT_2.Size = New System.Drawing.Size(121, 16)
        Me.rdoCTX_ALBUM_OPT_2.TabIndex = 7
        Me.rdoCTX_ALBUM_OPT_2.TabStop = True
        Me.rdoCTX_ALBUM_OPT_2.Text = "ライブラリ表示分のみ"
        Me.rdoCTX_ALBUM_OPT_2.UseVisualStyleBackColor = True
        '
        'rdoCTX_ALBUM_OPT_1
        '
        Me.rdoCTX_ALBUM_OPT_1.AutoSize = True
        Me.rdoCTX_ALBUM_OPT_1.Location = New System.Drawing.Point(11, 18)
        Me.rdoCTX_ALBUM_OPT_1.Name = "rdoCTX_ALBUM_OPT_1"
        Me.rdoCTX_ALBUM_OPT_1.Size = New System.Drawing.Size(87, 16)
        Me.rdoCTX_ALBUM_OPT_1.TabIndex = 1
        Me.rdoCTX_ALBUM_OPT_1.TabStop = True
        Me.rdoCTX_ALBUM_OPT_1.Text = "全て表示する"
        Me.rdoCTX_ALBUM_OPT_1.UseVisualStyleBackColor = True
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.GroupBox42)
        Me.GroupBox41.Controls.Add(Me.CheckBox7)
        Me.GroupBox41.Controls.Add(Me.CheckBox8)
        Me.GroupBox41.Location = New System.Drawing.Point(16, 325)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(369, 93)
        Me.GroupBox41.TabIndex = 12
        Me.GroupBox41.TabStop = False
        Me.GroupBox41.Text = "タグリスト"
        Me.GroupBox41.Visible = False
        '
        'GroupBox42
        '
        Me.GroupBox42.Controls.Add(Me.RadioButton17)
        Me.GroupBox42.Controls.Add(Me.RadioButton18)
        Me.GroupBox42.Controls.Add(Me.RadioButton19)
        Me.GroupBox42.Location = New System.Drawing.Point(12, 40)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(346, 42)
        Me.GroupBox42.TabIndex = 14
        Me.GroupBox42.TabStop = False
        Me.GroupBox42.Text = "タグの展開対象"
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(225, 18)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(104, 16)
        Me.RadioButton17.TabIndex = 8
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "リスト表示分のみ"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(100, 18)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(121, 16)
        Me.RadioButton18.TabIndex = 7
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Text = "ライブラリ表示分のみ"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(11, 18)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(87, 16)
        Me.RadioButton19.TabIndex = 1
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.Text = "全て表示する"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(147, 62)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(197, 19)
        Me.CheckBox7.TabIndex = 13
        Me.CheckBox7.Text = "全てのタグを表示する"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(12, 18)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(197, 19)
        Me.CheckBox8.TabIndex = 12
        Me.CheckBox8.Text = "ダブルクリックでリストを追加(削除)"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'GroupBox39
        '
        Me.GroupBox39.Controls.Add(Me.GroupBox40)
        Me.GroupBox39.Controls.Add(Me.CheckBox6)
        Me.GroupBox39.Controls.Add(Me.CheckBox4)
        Me.GroupBox39.Location = New System.Drawing.Point(16, 226)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(369, 93)
        Me.GroupBox39.TabIndex = 11
        Me.GroupBox39.TabStop = False
        Me.GroupBox39.Text = "タグツリー"
        Me.GroupBox39.Visible = False
        '
        'GroupBox40
        '
        Me.GroupBox40.Controls.Add(Me.RadioButton15)
        Me.GroupBox40.Controls.Add(Me.RadioButton6)
        Me.GroupBox40.Controls.Add(Me.RadioButton8)
        Me.GroupBox40.Location = New System.Drawing.Point(12, 40)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Size = New System.Drawing.Size(346, 42)
        Me.GroupBox40.TabIndex = 14
        Me.GroupBox40.TabStop = False
        Me.GroupBox40.Text = "タグの展開対象"
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(225, 18)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(104, 16)
        Me.RadioButton15.TabIndex = 8
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Text = "リスト表示分のみ"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(100, 18)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(121, 16)
        Me.RadioButton6.TabIndex = 7
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "ライブラリ表示分のみ"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(11, 18)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(87, 16)
        Me.RadioButton8.TabIndex = 1
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "全て表示する"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(147, 62)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(197, 19)
        Me.CheckBox6.TabIndex = 13
        Me.CheckBox6.Text = "全てのタグを表示する"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(12, 18)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(197, 19)
        Me.CheckBox4.TabIndex = 12
        Me.CheckBox4.Text = "ダブルクリックでツリーを展開"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'tapPROJECTIMPORT
        '
        Me.tapPROJECTIMPORT.Controls.Add(Me.pnlPROJECTIMPORT)
        Me.tapPROJECTIMPORT.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTIMPORT.Name = "tapPROJECTIMPORT"
        Me.tapPROJECTIMPORT.Size = New System.Drawing.Size(627, 441)
        Me.tapPROJECTIMPORT.TabIndex = 5
        Me.tapPROJECTIMPORT.Text = "インポート"
        Me.tapPROJECTIMPORT.UseVisualStyleBackColor = True
        '
        'pnlPROJECTIMPORT
        '
        Me.pnlPROJECTIMPORT.Controls.Add(Me.Label54)
        Me.pnlPROJECTIMPORT.Controls.Add(Me.TabControl2)
        Me.pnlPROJECTIMPORT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPROJECTIMPORT.Location = New System.Drawing.Point(0, 0)
        Me.pnlPROJECTIMPORT.Name = "pnlPROJECTIMPORT"
        Me.pnlPROJECTIMPORT.Size = New System.Drawing.Size(627, 441)
        Me.pnlPROJECTIMPORT.TabIndex = 0
        '
        'Label54
        '
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label54.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Red
        Me.Label54.Location = New System.Drawing.Point(13, 17)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(596, 53)
        Me.Label54.TabIndex = 63
        Me.Label54.Text = "工事中"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Location = New System.Drawing.Point(13, 62)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(599, 365)
        Me.TabControl2.TabIndex = 6
        Me.TabControl2.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox15)
        Me.TabPage4.Controls.Add(Me.CheckBox1)
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(591, 339)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "全般"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.CheckedListBox1)
        Me.GroupBox15.Location = New System.Drawing.Point(385, 15)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(171, 151)
        Me.GroupBox15.TabIndex = 11
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "取り込むファイル"
        Me.GroupBox15.Visible = False
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"JPG", "JPE", "JPEG", "PNG", "BMP", "TIFF", "GIF"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(14, 20)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(144, 116)
        Me.CheckedListBox1.TabIndex = 0
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(16, 299)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(216, 19)
        Me.CheckBox1.TabIndex = 10
        Me.CheckBox1.Text = "読み込んだ内容をアクティブにする"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton11)
        Me.GroupBox4.Controls.Add(Me.RadioButton16)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(362, 151)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "重複ファイルのチェック"
        Me.GroupBox4.Visible = False
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(16, 115)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(129, 16)
        Me.RadioButton11.TabIndex = 7
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "重複チェックを行わない"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(16, 22)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(192, 16)
        Me.RadioButton16.TabIndex = 1
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "ハッシュ探索による重複チェックを行う"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButton14)
        Me.GroupBox5.Controls.Add(Me.RadioButton12)
        Me.GroupBox5.Controls.Add(Me.RadioButton13)
        Me.GroupBox5.Location = New System.Drawing.Point(214, 18)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(135, 85)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "重複時の処理"
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(16, 62)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(99, 16)
        Me.RadioButton14.TabIndex = 2
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.Text = "処理を中断する"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(16, 40)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(77, 16)
        Me.RadioButton12.TabIndex = 1
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "スキップする"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(16, 18)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(68, 16)
        Me.RadioButton13.TabIndex = 0
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "読み込む"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton7)
        Me.GroupBox3.Controls.Add(Me.RadioButton9)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 176)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(362, 62)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "インポート後の処理(ファイル、フォルダ時に適用)"
        Me.GroupBox3.Visible = False
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(16, 40)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(73, 16)
        Me.RadioButton7.TabIndex = 2
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "何もしない"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(16, 18)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(328, 16)
        Me.RadioButton9.TabIndex = 0
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "読込完了後、元ファイル(フォルダ)をWindowsのごみ箱へ移動する"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.CheckBox5)
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.CheckBox2)
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(591, 339)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "フォルダ"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(32, 156)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(216, 19)
        Me.CheckBox5.TabIndex = 13
        Me.CheckBox5.Text = "サブフォルダ毎にアルバムを処理する"
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.CheckBox3)
        Me.GroupBox8.Location = New System.Drawing.Point(16, 271)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(438, 47)
        Me.GroupBox8.TabIndex = 12
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "追加方法"
        Me.GroupBox8.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(16, 18)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(264, 19)
        Me.CheckBox3.TabIndex = 11
        Me.CheckBox3.Text = "ドラッグアンドドロップによる追加を許可する"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(16, 131)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(216, 19)
        Me.CheckBox2.TabIndex = 9
        Me.CheckBox2.Text = "サブフォルダも読み込む"
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton10)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 108)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "アルバムの処理方法"
        Me.GroupBox1.Visible = False
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(16, 40)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(206, 16)
        Me.RadioButton10.TabIndex = 3
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "任意の名前で新規アルバムを作成する"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 84)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 16)
        Me.RadioButton1.TabIndex = 2
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "毎回指定する"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(16, 62)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(156, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "指定したアルバムに追加する"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(16, 18)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(203, 16)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "フォルダ名にて新規アルバムを作成する"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox10)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(591, 339)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "ウェブ"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label21)
        Me.GroupBox10.Controls.Add(Me.TextBox2)
        Me.GroupBox10.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(549, 50)
        Me.GroupBox10.TabIndex = 14
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "全般"
        Me.GroupBox10.Visible = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(15, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(94, 19)
        Me.Label21.TabIndex = 25
        Me.Label21.Text = "ホームページURL"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(110, 18)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(422, 19)
        Me.TextBox2.TabIndex = 12
        '
        'tapPROJECTFOLDER
        '
        Me.tapPROJECTFOLDER.Controls.Add(Me.Label55)
        Me.tapPROJECTFOLDER.Controls.Add(Me.GroupBox37)
        Me.tapPROJECTFOLDER.Controls.Add(Me.GroupBox36)
        Me.tapPROJECTFOLDER.Controls.Add(Me.GroupBox35)
        Me.tapPROJECTFOLDER.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTFOLDER.Name = "tapPROJECTFOLDER"
        Me.tapPROJECTFOLDER.Size = New System.Drawing.Size(627, 441)
        Me.tapPROJECTFOLDER.TabIndex = 6
        Me.tapPROJECTFOLDER.Text = "フォルダ動作設定"
        Me.tapPROJECTFOLDER.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label55.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Red
        Me.Label55.Location = New System.Drawing.Point(13, 17)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(596, 53)
        Me.Label55.TabIndex = 63
        Me.Label55.Text = "工事中"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.Add(Me.chkFOLDER_CATALOG_HIDE)
        Me.GroupBox37.Location = New System.Drawing.Point(16, 186)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(362, 53)
        Me.GroupBox37.TabIndex = 10
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "その他"
        Me.GroupBox37.Visible = False
        '
        'chkFOLDER_CATALOG_HIDE
        '
        Me.chkFOLDER_CATALOG_HIDE.Location = New System.Drawing.Point(16, 22)
        Me.chkFOLDER_CATALOG_HIDE.Name = "chkFOLDER_CATALOG_HIDE"
        Me.chkFOLDER_CATALOG_HIDE.Size = New System.Drawing.Size(197, 19)
        Me.chkFOLDER_CATALOG_HIDE.TabIndex = 12
        Me.chkFOLDER_CATALOG_HIDE.Text = "隠しファイルでカタログを作成する"
        Me.chkFOLDER_CATALOG_HIDE.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.Add(Me.rdoFOLDER_THUMBNAIL_OPT2)
        Me.GroupBox36.Controls.Add(Me.rdoFOLDER_THUMBNAIL_OPT1)
        Me.GroupBox36.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(362, 68)
        Me.GroupBox36.TabIndex = 9
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "サムネイル作成処理"
        Me.GroupBox36.Visible = False
        '
        'rdoFOLDER_THUMBNAIL_OPT2
        '
        Me.rdoFOLDER_THUMBNAIL_OPT2.AutoSize = True
        Me.rdoFOLDER_THUMBNAIL_OPT2.Location = New System.Drawing.Point(16, 42)
        Me.rdoFOLDER_THUMBNAIL_OPT2.Name = "rdoFOLDER_THUMBNAIL_OPT2"
        Me.rdoFOLDER_THUMBNAIL_OPT2.Size = New System.Drawing.Size(134, 16)
        Me.rdoFOLDER_THUMBNAIL_OPT2.TabIndex = 7
        Me.rdoFOLDER_THUMBNAIL_OPT2.TabStop = True
        Me.rdoFOLDER_THUMBNAIL_OPT2.Text = "サムネイルを作成しない"
        Me.rdoFOLDER_THUMBNAIL_OPT2.UseVisualStyleBackColor = True
        '
        'rdoFOLDER_THUMBNAIL_OPT1
        '
        Me.rdoFOLDER_THUMBNAIL_OPT1.AutoSize = True
        Me.rdoFOLDER_THUMBNAIL_OPT1.Location = New System.Drawing.Point(16, 20)
        Me.rdoFOLDER_THUMBNAIL_OPT1.Name = "rdoFOLDER_THUMBNAIL_OPT1"
        Me.rdoFOLDER_THUMBNAIL_OPT1.Size = New System.Drawing.Size(180, 16)
        Me.rdoFOLDER_THUMBNAIL_OPT1.TabIndex = 1
        Me.rdoFOLDER_THUMBNAIL_OPT1.TabStop = True
        Me.rdoFOLDER_THUMBNAIL_OPT1.Text = "初回アクセス時に自動作成を行う"
        Me.rdoFOLDER_THUMBNAIL_OPT1.UseVisualStyleBackColor = True
        '
        'GroupBox35
        '
        Me.GroupBox35.Controls.Add(Me.rdoFOLDER_CATALOG_CRT_OPT2)
        Me.GroupBox35.Controls.Add(Me.rdoFOLDER_CATALOG_CRT_OPT3)
        Me.GroupBox35.Controls.Add(Me.rdoFOLDER_CATALOG_CRT_OPT1)
        Me.GroupBox35.Location = New System.Drawing.Point(16, 14)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(362, 92)
        Me.GroupBox35.TabIndex = 8
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "カタログ作成処理"
        Me.GroupBox35.Visible = False
        '
        'rdoFOLDER_CATALOG_CRT_OPT2
        '
        Me.rdoFOLDER_CATALOG_CRT_OPT2.AutoSize = True
        Me.rdoFOLDER_CATALOG_CRT_OPT2.Location = New System.Drawing.Point(16, 42)
        Me.rdoFOLDER_CATALOG_CRT_OPT2.Name = "rdoFOLDER_CATALOG_CRT_OPT2"
        Me.rdoFOLDER_CATALOG_CRT_OPT2.Size = New System.Drawing.Size(311, 16)
        Me.rdoFOLDER_CATALOG_CRT_OPT2.TabIndex = 8
        Me.rdoFOLDER_CATALOG_CRT_OPT2.TabStop = True
        Me.rdoFOLDER_CATALOG_CRT_OPT2.Text = "初回アクセス時のみカタログの作成を行い、更新は手動で行う"
        Me.rdoFOLDER_CATALOG_CRT_OPT2.UseVisualStyleBackColor = True
        '
        'rdoFOLDER_CATALOG_CRT_OPT3
        '
        Me.rdoFOLDER_CATALOG_CRT_OPT3.AutoSize = True
        Me.rdoFOLDER_CATALOG_CRT_OPT3.Location = New System.Drawing.Point(16, 64)
        Me.rdoFOLDER_CATALOG_CRT_OPT3.Name = "rdoFOLDER_CATALOG_CRT_OPT3"
        Me.rdoFOLDER_CATALOG_CRT_OPT3.Size = New System.Drawing.Size(120, 16)
        Me.rdoFOLDER_CATALOG_CRT_OPT3.TabIndex = 7
        Me.rdoFOLDER_CATALOG_CRT_OPT3.TabStop = True
        Me.rdoFOLDER_CATALOG_CRT_OPT3.Text = "カタログを作成しない"
        Me.rdoFOLDER_CATALOG_CRT_OPT3.UseVisualStyleBackColor = True
        '
        'rdoFOLDER_CATALOG_CRT_OPT1
        '
        Me.rdoFOLDER_CATALOG_CRT_OPT1.AutoSize = True
        Me.rdoFOLDER_CATALOG_CRT_OPT1.Location = New System.Drawing.Point(16, 20)
        Me.rdoFOLDER_CATALOG_CRT_OPT1.Name = "rdoFOLDER_CATALOG_CRT_OPT1"
        Me.rdoFOLDER_CATALOG_CRT_OPT1.Size = New System.Drawing.Size(190, 16)
        Me.rdoFOLDER_CATALOG_CRT_OPT1.TabIndex = 1
        Me.rdoFOLDER_CATALOG_CRT_OPT1.TabStop = True
        Me.rdoFOLDER_CATALOG_CRT_OPT1.Text = "カタログの作成及び自動更新を行う"
        Me.rdoFOLDER_CATALOG_CRT_OPT1.UseVisualStyleBackColor = True
        '
        'tapPROJECTACTION
        '
        Me.tapPROJECTACTION.Controls.Add(Me.pnlPROJECTACTION)
        Me.tapPROJECTACTION.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTACTION.Name = "tapPROJECTACTION"
        Me.tapPROJECTACTION.Size = New System.Drawing.Size(627, 441)
        Me.tapPROJECTACTION.TabIndex = 3
        Me.tapPROJECTACTION.Text = "外部プログラム"
        Me.tapPROJECTACTION.UseVisualStyleBackColor = True
        '
        'pnlPROJECTACTION
        '
        Me.pnlPROJECTACTION.Controls.Add(Me.GroupBox21)
        Me.pnlPROJECTACTION.Controls.Add(Me.GroupBox2)
        Me.pnlPROJECTACTION.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPROJECTACTION.Location = New System.Drawing.Point(0, 0)
        Me.pnlPROJECTACTION.Name = "pnlPROJECTACTION"
        Me.pnlPROJECTACTION.Size = New System.Drawing.Size(627, 441)
        Me.pnlPROJECTACTION.TabIndex = 0
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.GroupBox38)
        Me.GroupBox21.Controls.Add(Me.chkOPEN_APP_2)
        Me.GroupBox21.Controls.Add(Me.Label32)
        Me.GroupBox21.Controls.Add(Me.cmdOPEN_APP_2_REF)
        Me.GroupBox21.Controls.Add(Me.txtOPEN_APP_2_PATH)
        Me.GroupBox21.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(579, 190)
        Me.GroupBox21.TabIndex = 3
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "ファイルを開く"
        '
        'GroupBox38
        '
        Me.GroupBox38.Controls.Add(Me.chkOPEN_APP_ADD_FIRST_FILE_PATH)
        Me.GroupBox38.Controls.Add(Me.Label48)
        Me.GroupBox38.Controls.Add(Me.chkOPEN_APP_USE_SZ7)
        Me.GroupBox38.Location = New System.Drawing.Point(114, 74)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(400, 109)
        Me.GroupBox38.TabIndex = 58
        Me.GroupBox38.TabStop = False
        Me.GroupBox38.Text = "パスの処理方法"
        '
        'chkOPEN_APP_ADD_FIRST_FILE_PATH
        '
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH.Location = New System.Drawing.Point(117, 9)
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH.Name = "chkOPEN_APP_ADD_FIRST_FILE_PATH"
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH.Size = New System.Drawing.Size(296, 19)
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH.TabIndex = 60
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH.Text = "パスリストファイル(*.sz7)の前に選択ファイルパスを指定"
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH.UseVisualStyleBackColor = True
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH.Visible = False
        '
        'Label48
        '
        Me.Label48.ForeColor = System.Drawing.Color.Red
        Me.Label48.Location = New System.Drawing.Point(31, 49)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(363, 54)
        Me.Label48.TabIndex = 59
        Me.Label48.Text = "パスリストファイルを展開するには、下記が必要になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　・Susie" & _
            "プラグインに対応した「 画像ビューア 」(外部プログラム)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　・Susie-Plugin「axpathlist2.spi」"
        '
        'chkOPEN_APP_USE_SZ7
        '
        Me.chkOPEN_APP_USE_SZ7.Location = New System.Drawing.Point(16, 25)
        Me.chkOPEN_APP_USE_SZ7.Name = "chkOPEN_APP_USE_SZ7"
        Me.chkOPEN_APP_USE_SZ7.Size = New System.Drawing.Size(216, 19)
        Me.chkOPEN_APP_USE_SZ7.TabIndex = 58
        Me.chkOPEN_APP_USE_SZ7.Text = "パスリストファイル(*.sz7)を生成する"
        Me.chkOPEN_APP_USE_SZ7.UseVisualStyleBackColor = True
        '
        'chkOPEN_APP_2
        '
        Me.chkOPEN_APP_2.Location = New System.Drawing.Point(114, 49)
        Me.chkOPEN_APP_2.Name = "chkOPEN_APP_2"
        Me.chkOPEN_APP_2.Size = New System.Drawing.Size(216, 19)
        Me.chkOPEN_APP_2.TabIndex = 57
        Me.chkOPEN_APP_2.Text = "既定で外部プログラムを使用する"
        Me.chkOPEN_APP_2.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(14, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(100, 19)
        Me.Label32.TabIndex = 38
        Me.Label32.Text = "外部プログラムパス"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdOPEN_APP_2_REF
        '
        Me.cmdOPEN_APP_2_REF.Location = New System.Drawing.Point(530, 24)
        Me.cmdOPEN_APP_2_REF.Name = "cmdOPEN_APP_2_REF"
        Me.cmdOPEN_APP_2_REF.Size = New System.Drawing.Size(43, 19)
        Me.cmdOPEN_APP_2_REF.TabIndex = 5
        Me.cmdOPEN_APP_2_REF.Text = "参照"
        Me.cmdOPEN_APP_2_REF.UseVisualStyleBackColor = True
        '
        'txtOPEN_APP_2_PATH
        '
        Me.txtOPEN_APP_2_PATH.Location = New System.Drawing.Point(114, 24)
        Me.txtOPEN_APP_2_PATH.Name = "txtOPEN_APP_2_PATH"
        Me.txtOPEN_APP_2_PATH.Size = New System.Drawing.Size(413, 19)
        Me.txtOPEN_APP_2_PATH.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoEDITER_APP_1)
        Me.GroupBox2.Controls.Add(Me.cmdEDITER_APP_2_REF)
        Me.GroupBox2.Controls.Add(Me.txtEDITER_APP_2_PATH)
        Me.GroupBox2.Controls.Add(Me.rdoEDITER_APP_2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 209)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(579, 67)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ファイルの編集"
        '
        'rdoEDITER_APP_1
        '
        Me.rdoEDITER_APP_1.AutoSize = True
        Me.rdoEDITER_APP_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoEDITER_APP_1.Name = "rdoEDITER_APP_1"
        Me.rdoEDITER_APP_1.Size = New System.Drawing.Size(92, 16)
        Me.rdoEDITER_APP_1.TabIndex = 0
        Me.rdoEDITER_APP_1.TabStop = True
        Me.rdoEDITER_APP_1.Text = "内部プログラム"
        Me.rdoEDITER_APP_1.UseVisualStyleBackColor = True
        '
        'cmdEDITER_APP_2_REF
        '
        Me.cmdEDITER_APP_2_REF.Location = New System.Drawing.Point(530, 39)
        Me.cmdEDITER_APP_2_REF.Name = "cmdEDITER_APP_2_REF"
        Me.cmdEDITER_APP_2_REF.Size = New System.Drawing.Size(43, 19)
        Me.cmdEDITER_APP_2_REF.TabIndex = 5
        Me.cmdEDITER_APP_2_REF.Text = "参照"
        Me.cmdEDITER_APP_2_REF.UseVisualStyleBackColor = True
        '
        'txtEDITER_APP_2_PATH
        '
        Me.txtEDITER_APP_2_PATH.Location = New System.Drawing.Point(114, 39)
        Me.txtEDITER_APP_2_PATH.Name = "txtEDITER_APP_2_PATH"
        Me.txtEDITER_APP_2_PATH.Size = New System.Drawing.Size(413, 19)
        Me.txtEDITER_APP_2_PATH.TabIndex = 4
        '
        'rdoEDITER_APP_2
        '
        Me.rdoEDITER_APP_2.AutoSize = True
        Me.rdoEDITER_APP_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoEDITER_APP_2.Name = "rdoEDITER_APP_2"
        Me.rdoEDITER_APP_2.Size = New System.Drawing.Size(92, 16)
        Me.rdoEDITER_APP_2.TabIndex = 2
        Me.rdoEDITER_APP_2.TabStop = True
        Me.rdoEDITER_APP_2.Text = "外部プログラム"
        Me.rdoEDITER_APP_2.UseVisualStyleBackColor = True
        '
        'tapPROJECTLCM
        '
        Me.tapPROJECTLCM.Controls.Add(Me.Label56)
        Me.tapPROJECTLCM.Controls.Add(Me.Label51)
        Me.tapPROJECTLCM.Controls.Add(Me.Label50)
        Me.tapPROJECTLCM.Controls.Add(Me.chkUSE_LCM)
        Me.tapPROJECTLCM.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTLCM.Name = "tapPROJECTLCM"
        Me.tapPROJECTLCM.Size = New System.Drawing.Size(627, 441)
        Me.tapPROJECTLCM.TabIndex = 7
        Me.tapPROJECTLCM.Text = "LCM動作設定"
        Me.tapPROJECTLCM.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label56.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(13, 17)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(596, 53)
        Me.Label56.TabIndex = 63
        Me.Label56.Text = "工事中"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Red
        Me.Label51.Location = New System.Drawing.Point(14, 93)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(266, 32)
        Me.Label51.TabIndex = 61
        Me.Label51.Text = "※強制的にプロジェクトの再読込が行われます"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label51.Visible = False
        '
        'Label50
        '
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(30, 39)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(485, 54)
        Me.Label50.TabIndex = 60
        Me.Label50.Text = "※LCMを有効すると、アルバムやタグの読込動作効率が上がりますが、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　プロジェクトロード時の速度遅延と、ソフト全体の実" & _
            "行メモリ量増加が発生します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label50.Visible = False
        '
        'chkUSE_LCM
        '
        Me.chkUSE_LCM.Location = New System.Drawing.Point(16, 17)
        Me.chkUSE_LCM.Name = "chkUSE_LCM"
        Me.chkUSE_LCM.Size = New System.Drawing.Size(256, 19)
        Me.chkUSE_LCM.TabIndex = 58
        Me.chkUSE_LCM.Text = "ライブラリカタログマネージャ(LCM)を有効にする"
        Me.chkUSE_LCM.UseVisualStyleBackColor = True
        Me.chkUSE_LCM.Visible = False
        '
        'tapPROJECTDETAIL
        '
        Me.tapPROJECTDETAIL.Controls.Add(Me.pnlPROJECTDETAIL)
        Me.tapPROJECTDETAIL.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTDETAIL.Name = "tapPROJECTDETAIL"
        Me.tapPROJECTDETAIL.Size = New System.Drawing.Size(627, 441)
        Me.tapPROJECTDETAIL.TabIndex = 4
        Me.tapPROJECTDETAIL.Text = "詳細設定"
        Me.tapPROJECTDETAIL.UseVisualStyleBackColor = True
        '
        'pnlPROJECTDETAIL
        '
        Me.pnlPROJECTDETAIL.Controls.Add(Me.TabControl4)
        Me.pnlPROJECTDETAIL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPROJECTDETAIL.Location = New System.Drawing.Point(0, 0)
        Me.pnlPROJECTDETAIL.Name = "pnlPROJECTDETAIL"
        Me.pnlPROJECTDETAIL.Size = New System.Drawing.Size(627, 441)
        Me.pnlPROJECTDETAIL.TabIndex = 0
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage17)
        Me.TabControl4.Controls.Add(Me.TabPage18)
        Me.TabControl4.Controls.Add(Me.TabPage24)
        Me.TabControl4.Controls.Add(Me.TabPage23)
        Me.TabControl4.Controls.Add(Me.TabPage3)
        Me.TabControl4.Location = New System.Drawing.Point(13, 12)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(595, 411)
        Me.TabControl4.TabIndex = 22
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.GroupBox25)
        Me.TabPage17.Controls.Add(Me.GroupBox11)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(587, 385)
        Me.TabPage17.TabIndex = 0
        Me.TabPage17.Text = "表示方法"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_9)
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_7)
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_6)
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_5)
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_4)
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_3)
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_2)
        Me.GroupBox25.Controls.Add(Me.rdoIMAGESCALETYPE_1)
        Me.GroupBox25.Location = New System.Drawing.Point(15, 145)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(243, 199)
        Me.GroupBox25.TabIndex = 16
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "画像の拡縮補完方法"
        '
        'rdoIMAGESCALETYPE_9
        '
        Me.rdoIMAGESCALETYPE_9.AutoSize = True
        Me.rdoIMAGESCALETYPE_9.Location = New System.Drawing.Point(16, 172)
        Me.rdoIMAGESCALETYPE_9.Name = "rdoIMAGESCALETYPE_9"
        Me.rdoIMAGESCALETYPE_9.Size = New System.Drawing.Size(54, 16)
        Me.rdoIMAGESCALETYPE_9.TabIndex = 9
        Me.rdoIMAGESCALETYPE_9.TabStop = True
        Me.rdoIMAGESCALETYPE_9.Text = "その他"
        Me.rdoIMAGESCALETYPE_9.UseVisualStyleBackColor = True
        '
        'rdoIMAGESCALETYPE_7
        '
        Me.rdoIMAGESCALETYPE_7.AutoSize = True
        Me.rdoIMAGESCALETYPE_7.Location = New System.Drawing.Point(16, 150)
        Me.rdoIMAGESCALETYPE_7.Name = "rdoIMAGESCALETYPE_7"
        Me.rdoIMAGESCALETYPE_7.Size = New System.Drawing.Size(119, 16)
        Me.rdoIMAGESCALETYPE_7.TabIndex = 8
        Me.rdoIMAGESCALETYPE_7.TabStop = True
        Me.rdoIMAGESCALETYPE_7.Text = "高品質双三次補完"
        Me.rdoIMAGESCALETYPE_7.UseVisualStyleBackColor = True
        '
        'rdoIMAGESCALETYPE_6
        '
        Me.rdoIMAGESCALETYPE_6.AutoSize = True
        Me.rdoIMAGESCALETYPE_6.Location = New System.Drawing.Point(16, 128)
        Me.rdoIMAGESCALETYPE_6.Name = "rdoIMAGESCALETYPE_6"
        Me.rdoIMAGESCALETYPE_6.Size = New System.Drawing.Size(119, 16)
        Me.rdoIMAGESCALETYPE_6.TabIndex = 7
        Me.rdoIMAGESCALETYPE_6.TabStop = True
        Me.rdoIMAGESCALETYPE_6.Text = "高品質双一次補完"
        Me.rdoIMAGESCALETYPE_6.UseVisualStyleBackColor = True
        '
        'rdoIMAGESCALETYPE_5
        '
        Me.rdoIMAGESCALETYPE_5.AutoSize = True
        Me.rdoIMAGESCALETYPE_5.Location = New System.Drawing.Point(16, 106)
        Me.rdoIMAGESCALETYPE_5.Name = "rdoIMAGESCALETYPE_5"
        Me.rdoIMAGESCALETYPE_5.Size = New System.Drawing.Size(83, 16)
        Me.rdoIMAGESCALETYPE_5.TabIndex = 6
        Me.rdoIMAGESCALETYPE_5.TabStop = True
        Me.rdoIMAGESCALETYPE_5.Text = "高品質補完"
        Me.rdoIMAGESCALETYPE_5.UseVisualStyleBackColor = True
        '
        'rdoIMAGESCALETYPE_4
        '
        Me.rdoIMAGESCALETYPE_4.AutoSize = True
        Me.rdoIMAGESCALETYPE_4.Location = New System.Drawing.Point(16, 84)
        Me.rdoIMAGESCALETYPE_4.Name = "rdoIMAGESCALETYPE_4"
        Me.rdoIMAGESCALETYPE_4.Size = New System.Drawing.Size(115, 16)
        Me.rdoIMAGESCALETYPE_4.TabIndex = 5
        Me.rdoIMAGESCALETYPE_4.TabStop = True
        Me.rdoIMAGESCALETYPE_4.Text = "双三次補完(既定)"
        Me.rdoIMAGESCALETYPE_4.UseVisualStyleBackColor = True
        '
        'rdoIMAGESCALETYPE_3
        '
        Me.rdoIMAGESCALETYPE_3.AutoSize = True
        Me.rdoIMAGESCALETYPE_3.Location = New System.Drawing.Point(16, 62)
        Me.rdoIMAGESCALETYPE_3.Name = "rdoIMAGESCALETYPE_3"
        Me.rdoIMAGESCALETYPE_3.Size = New System.Drawing.Size(83, 16)
        Me.rdoIMAGESCALETYPE_3.TabIndex = 4
        Me.rdoIMAGESCALETYPE_3.TabStop = True
        Me.rdoIMAGESCALETYPE_3.Text = "双一次補完"
        Me.rdoIMAGESCALETYPE_3.UseVisualStyleBackColor = True
        '
        'rdoIMAGESCALETYPE_2
        '
        Me.rdoIMAGESCALETYPE_2.AutoSize = True
        Me.rdoIMAGESCALETYPE_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoIMAGESCALETYPE_2.Name = "rdoIMAGESCALETYPE_2"
        Me.rdoIMAGESCALETYPE_2.Size = New System.Drawing.Size(83, 16)
        Me.rdoIMAGESCALETYPE_2.TabIndex = 3
        Me.rdoIMAGESCALETYPE_2.TabStop = True
        Me.rdoIMAGESCALETYPE_2.Text = "最近傍補完"
        Me.rdoIMAGESCALETYPE_2.UseVisualStyleBackColor = True
        '
        'rdoIMAGESCALETYPE_1
        '
        Me.rdoIMAGESCALETYPE_1.AutoSize = True
        Me.rdoIMAGESCALETYPE_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoIMAGESCALETYPE_1.Name = "rdoIMAGESCALETYPE_1"
        Me.rdoIMAGESCALETYPE_1.Size = New System.Drawing.Size(83, 16)
        Me.rdoIMAGESCALETYPE_1.TabIndex = 0
        Me.rdoIMAGESCALETYPE_1.TabStop = True
        Me.rdoIMAGESCALETYPE_1.Text = "低品質補完"
        Me.rdoIMAGESCALETYPE_1.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label24)
        Me.GroupBox11.Controls.Add(Me.chkUSE_VIEWMODE_WIN_TILE)
        Me.GroupBox11.Controls.Add(Me.chkUSE_VIEWMODE_XB_THUMBNAIL)
        Me.GroupBox11.Controls.Add(Me.chkUSE_VIEWMODE_WIN_DETAIL)
        Me.GroupBox11.Location = New System.Drawing.Point(15, 17)
        Me.GroupBox11.Name = "GroupBox11"
    End Sub

End Class
