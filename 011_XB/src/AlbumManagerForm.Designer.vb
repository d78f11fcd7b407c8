<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlbumManagerForm
    Inherits csCore.Forms.csDialogBaseForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lsvAlbum = New csCore.Forms.csListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdCLOSE = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIST_HIDE = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIST_SHOW = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIBRARY_HIDE = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIBRARY_SHOW = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cobALBUMGROUP = New System.Windows.Forms.ComboBox()
        Me.txtFILTER_NAME_CLEAR = New System.Windows.Forms.Button()
        Me.lblFILTER_NAME = New System.Windows.Forms.Label()
        Me.txtFILTER_NAME = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkNoPreview = New System.Windows.Forms.CheckBox()
        Me.picPreview = New csCore.Forms.csPictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtALBUMMEMO_UPD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtALBUMKANA_UPD = New System.Windows.Forms.TextBox()
        Me.txtSEL_ALBUMIDX = New System.Windows.Forms.TextBox()
        Me.txtSEL_ALBUMID = New System.Windows.Forms.TextBox()
        Me.cmdSETTING_UPD = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtALBUMNAME_UPD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cobALBUMGROUP_UPD = New System.Windows.Forms.ComboBox()
        Me.cmdALBUMGROUP_ALLUPD = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILE_END = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_OPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout
        Me.SuspendLayout
        '
        'lsvAlbum
        '
        Me.lsvAlbum.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsvAlbum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lsvAlbum.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvAlbum.CustomDraw = true
        Me.lsvAlbum.FullRowSelect = true
        Me.lsvAlbum.GridLines = true
        Me.lsvAlbum.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvAlbum.HoverSelection = true
        Me.lsvAlbum.Location = New System.Drawing.Point(4, 30)
        Me.lsvAlbum.MultiSelect = false
        Me.lsvAlbum.Name = "lsvAlbum"
        Me.lsvAlbum.OwnerDraw = true
        Me.lsvAlbum.ShowGroups = false
        Me.lsvAlbum.Size = New System.Drawing.Size(584, 501)
        Me.lsvAlbum.TabIndex = 0
        Me.lsvAlbum.UseCompatibleStateImageBehavior = false
        Me.lsvAlbum.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "アルバム名"
        Me.ColumnHeader1.Width = 281
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "作成日時"
        Me.ColumnHeader2.Width = 122
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "ライブラリに表示"
        Me.ColumnHeader3.Width = 91
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "リストに表示"
        Me.ColumnHeader4.Width = 76
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdCLOSE.Location = New System.Drawing.Point(867, 494)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(87, 36)
        Me.cmdCLOSE.TabIndex = 4
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = true
        '
        'cmdALLOPARATE_LIST_HIDE
        '
        Me.cmdALLOPARATE_LIST_HIDE.Location = New System.Drawing.Point(155, 41)
        Me.cmdALLOPARATE_LIST_HIDE.Name = "cmdALLOPARATE_LIST_HIDE"
        Me.cmdALLOPARATE_LIST_HIDE.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIST_HIDE.TabIndex = 5
        Me.cmdALLOPARATE_LIST_HIDE.Text = "全非表示"
        Me.cmdALLOPARATE_LIST_HIDE.UseVisualStyleBackColor = true
        '
        'cmdALLOPARATE_LIST_SHOW
        '
        Me.cmdALLOPARATE_LIST_SHOW.Location = New System.Drawing.Point(77, 41)
        Me.cmdALLOPARATE_LIST_SHOW.Name = "cmdALLOPARATE_LIST_SHOW"
        Me.cmdALLOPARATE_LIST_SHOW.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIST_SHOW.TabIndex = 4
        Me.cmdALLOPARATE_LIST_SHOW.Text = "全表示"
        Me.cmdALLOPARATE_LIST_SHOW.UseVisualStyleBackColor = true
        '
        'cmdALLOPARATE_LIBRARY_HIDE
        '
        Me.cmdALLOPARATE_LIBRARY_HIDE.Location = New System.Drawing.Point(155, 16)
        Me.cmdALLOPARATE_LIBRARY_HIDE.Name = "cmdALLOPARATE_LIBRARY_HIDE"
        Me.cmdALLOPARATE_LIBRARY_HIDE.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIBRARY_HIDE.TabIndex = 2
        Me.cmdALLOPARATE_LIBRARY_HIDE.Text = "全非表示"
        Me.cmdALLOPARATE_LIBRARY_HIDE.UseVisualStyleBackColor = true
        '
        'cmdALLOPARATE_LIBRARY_SHOW
        '
        Me.cmdALLOPARATE_LIBRARY_SHOW.Location = New System.Drawing.Point(77, 16)
        Me.cmdALLOPARATE_LIBRARY_SHOW.Name = "cmdALLOPARATE_LIBRARY_SHOW"
        Me.cmdALLOPARATE_LIBRARY_SHOW.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIBRARY_SHOW.TabIndex = 1
        Me.cmdALLOPARATE_LIBRARY_SHOW.Text = "全表示"
        Me.cmdALLOPARATE_LIBRARY_SHOW.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cobALBUMGROUP)
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME_CLEAR)
        Me.GroupBox1.Controls.Add(Me.lblFILTER_NAME)
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME)
        Me.GroupBox1.Location = New System.Drawing.Point(593, 374)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(361, 79)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "フィルタ"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "グループ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobALBUMGROUP
        '
        Me.cobALBUMGROUP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobALBUMGROUP.FormattingEnabled = true
        Me.cobALBUMGROUP.Location = New System.Drawing.Point(77, 18)
        Me.cobALBUMGROUP.Name = "cobALBUMGROUP"
        Me.cobALBUMGROUP.Size = New System.Drawing.Size(271, 20)
        Me.cobALBUMGROUP.TabIndex = 1
        '
        'txtFILTER_NAME_CLEAR
        '
        Me.txtFILTER_NAME_CLEAR.Location = New System.Drawing.Point(303, 50)
        Me.txtFILTER_NAME_CLEAR.Name = "txtFILTER_NAME_CLEAR"
        Me.txtFILTER_NAME_CLEAR.Size = New System.Drawing.Size(45, 19)
        Me.txtFILTER_NAME_CLEAR.TabIndex = 4
        Me.txtFILTER_NAME_CLEAR.Text = "クリア"
        Me.txtFILTER_NAME_CLEAR.UseVisualStyleBackColor = true
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(9, 49)
        Me.lblFILTER_NAME.Name = "lblFILTER_NAME"
        Me.lblFILTER_NAME.Size = New System.Drawing.Size(62, 19)
        Me.lblFILTER_NAME.TabIndex = 2
        Me.lblFILTER_NAME.Text = "検索条件"
        Me.lblFILTER_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFILTER_NAME
        '
        Me.txtFILTER_NAME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFILTER_NAME.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFILTER_NAME.Location = New System.Drawing.Point(77, 50)
        Me.txtFILTER_NAME.Name = "txtFILTER_NAME"
        Me.txtFILTER_NAME.Size = New System.Drawing.Size(225, 19)
        Me.txtFILTER_NAME.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIST_HIDE)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIBRARY_SHOW)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIST_SHOW)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIBRARY_HIDE)
        Me.GroupBox2.Location = New System.Drawing.Point(593, 459)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 75)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "一括表示設定"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 19)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "リスト"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "ライブラリ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.chkNoPreview)
        Me.GroupBox3.Controls.Add(Me.picPreview)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtALBUMMEMO_UPD)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtALBUMKANA_UPD)
        Me.GroupBox3.Controls.Add(Me.txtSEL_ALBUMIDX)
        Me.GroupBox3.Controls.Add(Me.txtSEL_ALBUMID)
        Me.GroupBox3.Controls.Add(Me.cmdSETTING_UPD)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtALBUMNAME_UPD)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cobALBUMGROUP_UPD)
        Me.GroupBox3.Controls.Add(Me.cmdALBUMGROUP_ALLUPD)
        Me.GroupBox3.Location = New System.Drawing.Point(593, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(361, 332)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "選択アルバム情報"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(9, 171)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 19)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "プレビュー"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNoPreview
        '
        Me.chkNoPreview.AutoSize = true
        Me.chkNoPreview.Location = New System.Drawing.Point(11, 193)
        Me.chkNoPreview.Name = "chkNoPreview"
        Me.chkNoPreview.Size = New System.Drawing.Size(60, 16)
        Me.chkNoPreview.TabIndex = 12
        Me.chkNoPreview.TabStop = false
        Me.chkNoPreview.Text = "非表示"
        Me.chkNoPreview.UseVisualStyleBackColor = true
        '
        'picPreview
        '
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPreview.Location = New System.Drawing.Point(77, 171)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(189, 152)
        Me.picPreview.TabIndex = 11
        Me.picPreview.TabStop = false
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 19)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "メモ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMMEMO_UPD
        '
        Me.txtALBUMMEMO_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMMEMO_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtALBUMMEMO_UPD.Location = New System.Drawing.Point(77, 117)
        Me.txtALBUMMEMO_UPD.Multiline = true
        Me.txtALBUMMEMO_UPD.Name = "txtALBUMMEMO_UPD"
        Me.txtALBUMMEMO_UPD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtALBUMMEMO_UPD.Size = New System.Drawing.Size(271, 48)
        Me.txtALBUMMEMO_UPD.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 19)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "カナ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMKANA_UPD
        '
        Me.txtALBUMKANA_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMKANA_UPD.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtALBUMKANA_UPD.Location = New System.Drawing.Point(77, 92)
        Me.txtALBUMKANA_UPD.Name = "txtALBUMKANA_UPD"
        Me.txtALBUMKANA_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtALBUMKANA_UPD.TabIndex = 8
        '
        'txtSEL_ALBUMIDX
        '
        Me.txtSEL_ALBUMIDX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSEL_ALBUMIDX.ForeColor = System.Drawing.Color.Red
        Me.txtSEL_ALBUMIDX.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSEL_ALBUMIDX.Location = New System.Drawing.Point(128, 15)
        Me.txtSEL_ALBUMIDX.Name = "txtSEL_ALBUMIDX"
        Me.txtSEL_ALBUMIDX.Size = New System.Drawing.Size(50, 19)
        Me.txtSEL_ALBUMIDX.TabIndex = 1
        Me.txtSEL_ALBUMIDX.Text = "選択アルバムインデックス"
        Me.txtSEL_ALBUMIDX.Visible = false
        '
        'txtSEL_ALBUMID
        '
        Me.txtSEL_ALBUMID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSEL_ALBUMID.ForeColor = System.Drawing.Color.Red
        Me.txtSEL_ALBUMID.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSEL_ALBUMID.Location = New System.Drawing.Point(77, 15)
        Me.txtSEL_ALBUMID.Name = "txtSEL_ALBUMID"
        Me.txtSEL_ALBUMID.Size = New System.Drawing.Size(50, 19)
        Me.txtSEL_ALBUMID.TabIndex = 0
        Me.txtSEL_ALBUMID.Text = "選択アルバムid"
        Me.txtSEL_ALBUMID.Visible = false
        '
        'cmdSETTING_UPD
        '
        Me.cmdSETTING_UPD.Location = New System.Drawing.Point(274, 171)
        Me.cmdSETTING_UPD.Name = "cmdSETTING_UPD"
        Me.cmdSETTING_UPD.Size = New System.Drawing.Size(74, 24)
        Me.cmdSETTING_UPD.TabIndex = 13
        Me.cmdSETTING_UPD.Text = "適用"
        Me.cmdSETTING_UPD.UseVisualStyleBackColor = true
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "アルバム名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMNAME_UPD
        '
        Me.txtALBUMNAME_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMNAME_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtALBUMNAME_UPD.Location = New System.Drawing.Point(77, 67)
        Me.txtALBUMNAME_UPD.Name = "txtALBUMNAME_UPD"
        Me.txtALBUMNAME_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtALBUMNAME_UPD.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "グループ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobALBUMGROUP_UPD
        '
        Me.cobALBUMGROUP_UPD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobALBUMGROUP_UPD.FormattingEnabled = true
        Me.cobALBUMGROUP_UPD.Location = New System.Drawing.Point(77, 41)
        Me.cobALBUMGROUP_UPD.Name = "cobALBUMGROUP_UPD"
        Me.cobALBUMGROUP_UPD.Size = New System.Drawing.Size(271, 20)
        Me.cobALBUMGROUP_UPD.TabIndex = 4
        '
        'cmdALBUMGROUP_ALLUPD
        '
        Me.cmdALBUMGROUP_ALLUPD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdALBUMGROUP_ALLUPD.Location = New System.Drawing.Point(232, 14)
        Me.cmdALBUMGROUP_ALLUPD.Name = "cmdALBUMGROUP_ALLUPD"
        Me.cmdALBUMGROUP_ALLUPD.Size = New System.Drawing.Size(116, 24)
        Me.cmdALBUMGROUP_ALLUPD.TabIndex = 2
        Me.cmdALBUMGROUP_ALLUPD.Text = "グループ一括更新"
        Me.cmdALBUMGROUP_ALLUPD.UseVisualStyleBackColor = true
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.mnuTOOL})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(966, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "ファイル"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFILE_END})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(51, 20)
        Me.ToolStripMenuItem1.Text = "ファイル"
        '
        'mnuFILE_END
        '
        Me.mnuFILE_END.Name = "mnuFILE_END"
        Me.mnuFILE_END.Size = New System.Drawing.Size(100, 22)
        Me.mnuFILE_END.Text = "閉じる"
        '
        'mnuTOOL
        '
        Me.mnuTOOL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTOOL_OPTION})
        Me.mnuTOOL.Name = "mnuTOOL"
        Me.mnuTOOL.Size = New System.Drawing.Size(46, 20)
        Me.mnuTOOL.Text = "ツール"
        '
        'mnuTOOL_OPTION
        '
        Me.mnuTOOL_OPTION.Name = "mnuTOOL_OPTION"
        Me.mnuTOOL_OPTION.Size = New System.Drawing.Size(113, 22)
        Me.mnuTOOL_OPTION.Text = "オプション"
        '
        'AlbumManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(966, 537)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.lsvAlbum)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimizeBox = false
        Me.Name = "AlbumManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アルバムの管理"
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents lsvAlbum As csCore.Forms.csListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdALLOPARATE_LIBRARY_HIDE As System.Windows.Forms.Button
    Friend WithEvents cmdALLOPARATE_LIBRARY_SHOW As System.Windows.Forms.Button
    Friend WithEvents cmdALLOPARATE_LIST_HIDE As System.Windows.Forms.Button
    Friend WithEvents cmdALLOPARATE_LIST_SHOW As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFILTER_NAME_CLEAR As System.Windows.Forms.Button
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents txtFILTER_NAME As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cobALBUMGROUP As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cobALBUMGROUP_UPD As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMNAME_UPD As System.Windows.Forms.TextBox
    Friend WithEvents cmdSETTING_UPD As System.Windows.Forms.Button
    Friend WithEvents cmdALBUMGROUP_ALLUPD As System.Windows.Forms.Button
    Friend WithEvents txtSEL_ALBUMID As System.Windows.Forms.TextBox
    Friend WithEvents txtSEL_ALBUMIDX As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMMEMO_UPD As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMKANA_UPD As System.Windows.Forms.TextBox
    Friend WithEvents picPreview As csCore.Forms.csPictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkNoPreview As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILE_END As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_OPTION As System.Windows.Forms.ToolStripMenuItem
End Class
