<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueueManagerForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lsvQueue = New csCore.Forms.csListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdCLOSE = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIBRARY_HIDE = New System.Windows.Forms.Button()
        Me.cmdALLOPARATE_LIBRARY_SHOW = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cobALBUMGROUP = New System.Windows.Forms.ComboBox()
        Me.txtFILTER_NAME_CLEAR = New System.Windows.Forms.Button()
        Me.lblFILTER_NAME = New System.Windows.Forms.Label()
        Me.txtFILTER_NAME = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtALBUMMEMO_UPD = New System.Windows.Forms.TextBox()
        Me.txtSEL_ALBUMIDX = New System.Windows.Forms.TextBox()
        Me.txtSEL_ALBUMID = New System.Windows.Forms.TextBox()
        Me.cmdSETTING_UPD = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtALBUMNAME_UPD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cobALBUMGROUP_UPD = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILE_END = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_OPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsvQueue
        '
        Me.lsvQueue.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsvQueue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lsvQueue.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader5})
        Me.lsvQueue.CustomDraw = True
        Me.lsvQueue.FullRowSelect = True
        Me.lsvQueue.GridLines = True
        Me.lsvQueue.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvQueue.HoverSelection = True
        Me.lsvQueue.Location = New System.Drawing.Point(4, 30)
        Me.lsvQueue.MultiSelect = False
        Me.lsvQueue.Name = "lsvQueue"
        Me.lsvQueue.OwnerDraw = True
        Me.lsvQueue.ShowGroups = False
        Me.lsvQueue.Size = New System.Drawing.Size(414, 351)
        Me.lsvQueue.TabIndex = 0
        Me.lsvQueue.UseCompatibleStateImageBehavior = False
        Me.lsvQueue.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "キュー名"
        Me.ColumnHeader1.Width = 118
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "ライブラリに表示"
        Me.ColumnHeader3.Width = 91
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCLOSE.Location = New System.Drawing.Point(696, 344)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(87, 36)
        Me.cmdCLOSE.TabIndex = 4
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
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
        'cmdALLOPARATE_LIBRARY_SHOW
        '
        Me.cmdALLOPARATE_LIBRARY_SHOW.Location = New System.Drawing.Point(77, 16)
        Me.cmdALLOPARATE_LIBRARY_SHOW.Name = "cmdALLOPARATE_LIBRARY_SHOW"
        Me.cmdALLOPARATE_LIBRARY_SHOW.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIBRARY_SHOW.TabIndex = 1
        Me.cmdALLOPARATE_LIBRARY_SHOW.Text = "全表示"
        Me.cmdALLOPARATE_LIBRARY_SHOW.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME_CLEAR)
        Me.GroupBox1.Controls.Add(Me.lblFILTER_NAME)
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cobALBUMGROUP)
        Me.GroupBox1.Location = New System.Drawing.Point(424, 265)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(361, 55)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "フィルタ"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "グループ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'cobALBUMGROUP
        '
        Me.cobALBUMGROUP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobALBUMGROUP.FormattingEnabled = True
        Me.cobALBUMGROUP.Location = New System.Drawing.Point(77, 39)
        Me.cobALBUMGROUP.Name = "cobALBUMGROUP"
        Me.cobALBUMGROUP.Size = New System.Drawing.Size(271, 20)
        Me.cobALBUMGROUP.TabIndex = 1
        Me.cobALBUMGROUP.Visible = False
        '
        'txtFILTER_NAME_CLEAR
        '
        Me.txtFILTER_NAME_CLEAR.Location = New System.Drawing.Point(303, 23)
        Me.txtFILTER_NAME_CLEAR.Name = "txtFILTER_NAME_CLEAR"
        Me.txtFILTER_NAME_CLEAR.Size = New System.Drawing.Size(45, 19)
        Me.txtFILTER_NAME_CLEAR.TabIndex = 4
        Me.txtFILTER_NAME_CLEAR.Text = "クリア"
        Me.txtFILTER_NAME_CLEAR.UseVisualStyleBackColor = True
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(9, 22)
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
        Me.txtFILTER_NAME.Location = New System.Drawing.Point(77, 23)
        Me.txtFILTER_NAME.Name = "txtFILTER_NAME"
        Me.txtFILTER_NAME.Size = New System.Drawing.Size(225, 19)
        Me.txtFILTER_NAME.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIBRARY_SHOW)
        Me.GroupBox2.Controls.Add(Me.cmdALLOPARATE_LIBRARY_HIDE)
        Me.GroupBox2.Location = New System.Drawing.Point(424, 329)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 51)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "一括表示設定"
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
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtSEL_ALBUMIDX)
        Me.GroupBox3.Controls.Add(Me.txtSEL_ALBUMID)
        Me.GroupBox3.Controls.Add(Me.cmdSETTING_UPD)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtALBUMNAME_UPD)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cobALBUMGROUP_UPD)
        Me.GroupBox3.Controls.Add(Me.txtALBUMMEMO_UPD)
        Me.GroupBox3.Location = New System.Drawing.Point(424, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(361, 137)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "選択キュー情報"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 47)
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
        Me.txtALBUMMEMO_UPD.Location = New System.Drawing.Point(77, 48)
        Me.txtALBUMMEMO_UPD.Multiline = True
        Me.txtALBUMMEMO_UPD.Name = "txtALBUMMEMO_UPD"
        Me.txtALBUMMEMO_UPD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtALBUMMEMO_UPD.Size = New System.Drawing.Size(271, 48)
        Me.txtALBUMMEMO_UPD.TabIndex = 10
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
        Me.cmdSETTING_UPD.Location = New System.Drawing.Point(274, 102)
        Me.cmdSETTING_UPD.Name = "cmdSETTING_UPD"
        Me.cmdSETTING_UPD.Size = New System.Drawing.Size(74, 24)
        Me.cmdSETTING_UPD.TabIndex = 13
        Me.cmdSETTING_UPD.Text = "適用"
        Me.cmdSETTING_UPD.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "キュー名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMNAME_UPD
        '
        Me.txtALBUMNAME_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMNAME_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtALBUMNAME_UPD.Location = New System.Drawing.Point(77, 22)
        Me.txtALBUMNAME_UPD.Name = "txtALBUMNAME_UPD"
        Me.txtALBUMNAME_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtALBUMNAME_UPD.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "グループ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'cobALBUMGROUP_UPD
        '
        Me.cobALBUMGROUP_UPD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobALBUMGROUP_UPD.FormattingEnabled = True
        Me.cobALBUMGROUP_UPD.Location = New System.Drawing.Point(77, 76)
        Me.cobALBUMGROUP_UPD.Name = "cobALBUMGROUP_UPD"
        Me.cobALBUMGROUP_UPD.Size = New System.Drawing.Size(271, 20)
        Me.cobALBUMGROUP_UPD.TabIndex = 4
        Me.cobALBUMGROUP_UPD.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.mnuTOOL})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(797, 26)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "ファイル"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFILE_END})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(68, 22)
        Me.ToolStripMenuItem1.Text = "ファイル"
        '
        'mnuFILE_END
        '
        Me.mnuFILE_END.Name = "mnuFILE_END"
        Me.mnuFILE_END.Size = New System.Drawing.Size(112, 22)
        Me.mnuFILE_END.Text = "閉じる"
        '
        'mnuTOOL
        '
        Me.mnuTOOL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTOOL_OPTION})
        Me.mnuTOOL.Name = "mnuTOOL"
        Me.mnuTOOL.Size = New System.Drawing.Size(56, 22)
        Me.mnuTOOL.Text = "ツール"
        '
        'mnuTOOL_OPTION
        '
        Me.mnuTOOL_OPTION.Name = "mnuTOOL_OPTION"
        Me.mnuTOOL_OPTION.Size = New System.Drawing.Size(136, 22)
        Me.mnuTOOL_OPTION.Text = "オプション"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "メモ"
        Me.ColumnHeader5.Width = 200
        '
        'QueueManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(797, 385)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.lsvQueue)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimizeBox = False
        Me.Name = "QueueManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "キューの管理"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lsvQueue As csCore.Forms.csListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdALLOPARATE_LIBRARY_HIDE As System.Windows.Forms.Button
    Friend WithEvents cmdALLOPARATE_LIBRARY_SHOW As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFILTER_NAME_CLEAR As System.Windows.Forms.Button
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents txtFILTER_NAME As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cobALBUMGROUP As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cobALBUMGROUP_UPD As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMNAME_UPD As System.Windows.Forms.TextBox
    Friend WithEvents cmdSETTING_UPD As System.Windows.Forms.Button
    Friend WithEvents txtSEL_ALBUMID As System.Windows.Forms.TextBox
    Friend WithEvents txtSEL_ALBUMIDX As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMMEMO_UPD As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILE_END As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_OPTION As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
End Class
