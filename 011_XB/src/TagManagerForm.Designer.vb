<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagManagerForm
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
        Me.lsvTag = New csCore.Forms.csListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cobTAGGROUP = New System.Windows.Forms.ComboBox()
        Me.txtFILTER_NAME_CLEAR = New System.Windows.Forms.Button()
        Me.lblFILTER_NAME = New System.Windows.Forms.Label()
        Me.txtFILTER_NAME = New System.Windows.Forms.TextBox()
        Me.cmdCLOSE = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdALLOPARATE_LIST_HIDE = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIBRARY_SHOW = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIST_SHOW = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIBRARY_HIDE = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdLINKTAG_DEL = New System.Windows.Forms.Button()
        Me.cmdLINKTAG_ADD = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstTAGLINK = New System.Windows.Forms.ListBox()
        Me.chkNoPreview = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.picPreview = New csCore.Forms.csPictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTAGMEMO_UPD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTAGKANA_UPD = New System.Windows.Forms.TextBox()
        Me.txtSEL_ALBUMIDX = New System.Windows.Forms.TextBox()
        Me.txtSEL_ALBUMID = New System.Windows.Forms.TextBox()
        Me.cmdSETTING_UPD = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTAGNAME_UPD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cobTAGGROUP_UPD = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILE_END = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_OPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsvTag
        '
        Me.lsvTag.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsvTag.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvTag.CustomDraw = True
        Me.lsvTag.FullRowSelect = True
        Me.lsvTag.GridLines = True
        Me.lsvTag.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvTag.HoverSelection = True
        Me.lsvTag.Location = New System.Drawing.Point(4, 29)
        Me.lsvTag.MultiSelect = False
        Me.lsvTag.Name = "lsvTag"
        Me.lsvTag.OwnerDraw = True
        Me.lsvTag.ShowGroups = False
        Me.lsvTag.Size = New System.Drawing.Size(584, 498)
        Me.lsvTag.TabIndex = 0
        Me.lsvTag.UseCompatibleStateImageBehavior = False
        Me.lsvTag.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "タグ"
        Me.ColumnHeader1.Width = 306
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "設定数"
        Me.ColumnHeader2.Width = 79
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cobTAGGROUP)
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME_CLEAR)
        Me.GroupBox1.Controls.Add(Me.lblFILTER_NAME)
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME)
        Me.GroupBox1.Location = New System.Drawing.Point(594, 370)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(351, 76)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "フィルタ"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 19)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "グループ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobTAGGROUP
        '
        Me.cobTAGGROUP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAGGROUP.FormattingEnabled = True
        Me.cobTAGGROUP.Location = New System.Drawing.Point(76, 18)
        Me.cobTAGGROUP.Name = "cobTAGGROUP"
        Me.cobTAGGROUP.Size = New System.Drawing.Size(271, 20)
        Me.cobTAGGROUP.TabIndex = 1
        '
        'txtFILTER_NAME_CLEAR
        '
        Me.txtFILTER_NAME_CLEAR.Location = New System.Drawing.Point(294, 45)
        Me.txtFILTER_NAME_CLEAR.Name = "txtFILTER_NAME_CLEAR"
        Me.txtFILTER_NAME_CLEAR.Size = New System.Drawing.Size(45, 19)
        Me.txtFILTER_NAME_CLEAR.TabIndex = 4
        Me.txtFILTER_NAME_CLEAR.Text = "クリア"
        Me.txtFILTER_NAME_CLEAR.UseVisualStyleBackColor = True
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(8, 44)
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
        Me.txtFILTER_NAME.Location = New System.Drawing.Point(76, 45)
        Me.txtFILTER_NAME.Name = "txtFILTER_NAME"
        Me.txtFILTER_NAME.Size = New System.Drawing.Size(212, 19)
        Me.txtFILTER_NAME.TabIndex = 3
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(867, 487)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(87, 36)
        Me.cmdCLOSE.TabIndex = 4
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIST_HIDE)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIBRARY_SHOW)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIST_SHOW)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIBRARY_HIDE)
        Me.GroupBox2.Location = New System.Drawing.Point(593, 452)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 75)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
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
        'cmdALLOPARATE_LIST_HIDE
        '
        Me.cmdALLOPARATE_LIST_HIDE.Location = New System.Drawing.Point(155, 41)
        Me.cmdALLOPARATE_LIST_HIDE.Name = "cmdALLOPARATE_LIST_HIDE"
        Me.cmdALLOPARATE_LIST_HIDE.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIST_HIDE.TabIndex = 5
        Me.cmdALLOPARATE_LIST_HIDE.Text = "全非表示"
        Me.cmdALLOPARATE_LIST_HIDE.UseVisualStyleBackColor = True
        '
        'cmdALLOPARATE_LIBRARY_SHOW
        '
        Me.cmdALLOPARATE_LIBRARY_SHOW.Location = New System.Drawing.Point(77, 16)
        Me.cmdALLOPARATE_LIBRARY_SHOW.Name = "cmdALLOPARATE_LIBRARY_SHOW"
        Me.cmdALLOPARATE_LIBRARY_SHOW.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIBRARY_SHOW.TabIndex = 1
        Me.cmdALLOPARATE_LIBRARY_SHOW.Text = "全表示"
        Me.cmdALLOPARATE_LIBRARY_SHOW.UseVisualStyleBackColor = True
        '
        'cmdALLOPARATE_LIST_SHOW
        '
        Me.cmdALLOPARATE_LIST_SHOW.Location = New System.Drawing.Point(77, 41)
        Me.cmdALLOPARATE_LIST_SHOW.Name = "cmdALLOPARATE_LIST_SHOW"
        Me.cmdALLOPARATE_LIST_SHOW.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIST_SHOW.TabIndex = 4
        Me.cmdALLOPARATE_LIST_SHOW.Text = "全表示"
        Me.cmdALLOPARATE_LIST_SHOW.UseVisualStyleBackColor = True
        '
        'cmdALLOPARATE_LIBRARY_HIDE
        '
        Me.cmdALLOPARATE_LIBRARY_HIDE.Location = New System.Drawing.Point(155, 16)
        Me.cmdALLOPARATE_LIBRARY_HIDE.Name = "cmdALLOPARATE_LIBRARY_HIDE"
        Me.cmdALLOPARATE_LIBRARY_HIDE.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIBRARY_HIDE.TabIndex = 2
        Me.cmdALLOPARATE_LIBRARY_HIDE.Text = "全非表示"
        Me.cmdALLOPARATE_LIBRARY_HIDE.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cmdLINKTAG_DEL)
        Me.GroupBox3.Controls.Add(Me.cmdLINKTAG_ADD)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lstTAGLINK)
        Me.GroupBox3.Controls.Add(Me.chkNoPreview)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.picPreview)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtTAGMEMO_UPD)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtTAGKANA_UPD)
        Me.GroupBox3.Controls.Add(Me.txtSEL_ALBUMIDX)
        Me.GroupBox3.Controls.Add(Me.txtSEL_ALBUMID)
        Me.GroupBox3.Controls.Add(Me.cmdSETTING_UPD)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtTAGNAME_UPD)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cobTAGGROUP_UPD)
        Me.GroupBox3.Location = New System.Drawing.Point(594, 29)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(361, 334)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "選択タグ情報"
        '
        'cmdLINKTAG_DEL
        '
        Me.cmdLINKTAG_DEL.Location = New System.Drawing.Point(149, 300)
        Me.cmdLINKTAG_DEL.Name = "cmdLINKTAG_DEL"
        Me.cmdLINKTAG_DEL.Size = New System.Drawing.Size(68, 20)
        Me.cmdLINKTAG_DEL.TabIndex = 13
        Me.cmdLINKTAG_DEL.Text = "削除"
        Me.cmdLINKTAG_DEL.UseVisualStyleBackColor = True
        '
        'cmdLINKTAG_ADD
        '
        Me.cmdLINKTAG_ADD.Location = New System.Drawing.Point(76, 300)
        Me.cmdLINKTAG_ADD.Name = "cmdLINKTAG_ADD"
        Me.cmdLINKTAG_ADD.Size = New System.Drawing.Size(68, 20)
        Me.cmdLINKTAG_ADD.TabIndex = 12
        Me.cmdLINKTAG_ADD.Text = "追加"
        Me.cmdLINKTAG_ADD.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 19)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "リンクタグ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstTAGLINK
        '
        Me.lstTAGLINK.FormattingEnabled = True
        Me.lstTAGLINK.ItemHeight = 12
        Me.lstTAGLINK.Location = New System.Drawing.Point(77, 146)
        Me.lstTAGLINK.Name = "lstTAGLINK"
        Me.lstTAGLINK.Size = New System.Drawing.Size(140, 148)
        Me.lstTAGLINK.TabIndex = 11
        Me.lstTAGLINK.TabStop = False
        '
        'chkNoPreview
        '
        Me.chkNoPreview.AutoSize = True
        Me.chkNoPreview.Location = New System.Drawing.Point(287, 266)
        Me.chkNoPreview.Name = "chkNoPreview"
        Me.chkNoPreview.Size = New System.Drawing.Size(60, 16)
        Me.chkNoPreview.TabIndex = 16
        Me.chkNoPreview.TabStop = False
        Me.chkNoPreview.Text = "非表示"
        Me.chkNoPreview.UseVisualStyleBackColor = True
        Me.chkNoPreview.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(235, 263)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 19)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "プレビュー"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'picPreview
        '
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPreview.Location = New System.Drawing.Point(237, 287)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(81, 48)
        Me.picPreview.TabIndex = 11
        Me.picPreview.TabStop = False
        Me.picPreview.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 19)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "メモ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTAGMEMO_UPD
        '
        Me.txtTAGMEMO_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTAGMEMO_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTAGMEMO_UPD.Location = New System.Drawing.Point(77, 92)
        Me.txtTAGMEMO_UPD.Multiline = True
        Me.txtTAGMEMO_UPD.Name = "txtTAGMEMO_UPD"
        Me.txtTAGMEMO_UPD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTAGMEMO_UPD.Size = New System.Drawing.Size(271, 48)
        Me.txtTAGMEMO_UPD.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 19)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "カナ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTAGKANA_UPD
        '
        Me.txtTAGKANA_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTAGKANA_UPD.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtTAGKANA_UPD.Location = New System.Drawing.Point(77, 67)
        Me.txtTAGKANA_UPD.Name = "txtTAGKANA_UPD"
        Me.txtTAGKANA_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtTAGKANA_UPD.TabIndex = 7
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
        Me.txtSEL_ALBUMIDX.Visible = False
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
        Me.txtSEL_ALBUMID.Visible = False
        '
        'cmdSETTING_UPD
        '
        Me.cmdSETTING_UPD.Location = New System.Drawing.Point(273, 145)
        Me.cmdSETTING_UPD.Name = "cmdSETTING_UPD"
        Me.cmdSETTING_UPD.Size = New System.Drawing.Size(74, 24)
        Me.cmdSETTING_UPD.TabIndex = 14
        Me.cmdSETTING_UPD.Text = "適用"
        Me.cmdSETTING_UPD.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "タグ"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTAGNAME_UPD
        '
        Me.txtTAGNAME_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTAGNAME_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTAGNAME_UPD.Location = New System.Drawing.Point(77, 17)
        Me.txtTAGNAME_UPD.Name = "txtTAGNAME_UPD"
        Me.txtTAGNAME_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtTAGNAME_UPD.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 19)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "グループ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobTAGGROUP_UPD
        '
        Me.cobTAGGROUP_UPD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAGGROUP_UPD.FormattingEnabled = True
        Me.cobTAGGROUP_UPD.Location = New System.Drawing.Point(77, 41)
        Me.cobTAGGROUP_UPD.Name = "cobTAGGROUP_UPD"
        Me.cobTAGGROUP_UPD.Size = New System.Drawing.Size(271, 20)
        Me.cobTAGGROUP_UPD.TabIndex = 5
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.mnuTOOL})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(966, 24)
        Me.MenuStrip1.TabIndex = 6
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
        'TagManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(966, 531)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lsvTag)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TagManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タグの管理"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lsvTag As csCore.Forms.csListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFILTER_NAME_CLEAR As System.Windows.Forms.Button
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents txtFILTER_NAME As System.Windows.Forms.TextBox
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdALLOPARATE_LIST_HIDE As System.Windows.Forms.Button
    Friend WithEvents cmdALLOPARATE_LIBRARY_SHOW As System.Windows.Forms.Button
    Friend WithEvents cmdALLOPARATE_LIST_SHOW As System.Windows.Forms.Button
    Friend WithEvents cmdALLOPARATE_LIBRARY_HIDE As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkNoPreview As System.Windows.Forms.CheckBox
    Friend WithEvents picPreview As csCore.Forms.csPictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTAGMEMO_UPD As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTAGKANA_UPD As System.Windows.Forms.TextBox
    Friend WithEvents txtSEL_ALBUMIDX As System.Windows.Forms.TextBox
    Friend WithEvents txtSEL_ALBUMID As System.Windows.Forms.TextBox
    Friend WithEvents cmdSETTING_UPD As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTAGNAME_UPD As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cobTAGGROUP_UPD As System.Windows.Forms.ComboBox
    Friend WithEvents lstTAGLINK As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdLINKTAG_DEL As System.Windows.Forms.Button
    Friend WithEvents cmdLINKTAG_ADD As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cobTAGGROUP As System.Windows.Forms.ComboBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILE_END As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_OPTION As System.Windows.Forms.ToolStripMenuItem
End Class
