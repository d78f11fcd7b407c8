<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeywordManagerForm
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
        Me.lsvKeyword = New csCore.Forms.csListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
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
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsvKeyword
        '
        Me.lsvKeyword.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsvKeyword.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvKeyword.CustomDraw = True
        Me.lsvKeyword.FullRowSelect = True
        Me.lsvKeyword.GridLines = True
        Me.lsvKeyword.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvKeyword.HoverSelection = True
        Me.lsvKeyword.Location = New System.Drawing.Point(12, 13)
        Me.lsvKeyword.MultiSelect = False
        Me.lsvKeyword.Name = "lsvKeyword"
        Me.lsvKeyword.OwnerDraw = True
        Me.lsvKeyword.ShowGroups = False
        Me.lsvKeyword.Size = New System.Drawing.Size(642, 363)
        Me.lsvKeyword.TabIndex = 0
        Me.lsvKeyword.UseCompatibleStateImageBehavior = False
        Me.lsvKeyword.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "キーワード"
        Me.ColumnHeader1.Width = 348
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "設定数"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME_CLEAR)
        Me.GroupBox1.Controls.Add(Me.lblFILTER_NAME)
        Me.GroupBox1.Controls.Add(Me.txtFILTER_NAME)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 384)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(351, 50)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "フィルタ"
        '
        'txtFILTER_NAME_CLEAR
        '
        Me.txtFILTER_NAME_CLEAR.Location = New System.Drawing.Point(294, 19)
        Me.txtFILTER_NAME_CLEAR.Name = "txtFILTER_NAME_CLEAR"
        Me.txtFILTER_NAME_CLEAR.Size = New System.Drawing.Size(45, 19)
        Me.txtFILTER_NAME_CLEAR.TabIndex = 2
        Me.txtFILTER_NAME_CLEAR.Text = "クリア"
        Me.txtFILTER_NAME_CLEAR.UseVisualStyleBackColor = True
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(19, 19)
        Me.lblFILTER_NAME.Name = "lblFILTER_NAME"
        Me.lblFILTER_NAME.Size = New System.Drawing.Size(62, 19)
        Me.lblFILTER_NAME.TabIndex = 0
        Me.lblFILTER_NAME.Text = "キーワード"
        Me.lblFILTER_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFILTER_NAME
        '
        Me.txtFILTER_NAME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFILTER_NAME.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFILTER_NAME.Location = New System.Drawing.Point(87, 19)
        Me.txtFILTER_NAME.Name = "txtFILTER_NAME"
        Me.txtFILTER_NAME.Size = New System.Drawing.Size(201, 19)
        Me.txtFILTER_NAME.TabIndex = 1
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(567, 464)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(87, 36)
        Me.cmdCLOSE.TabIndex = 3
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
        Me.GroupBox2.Location = New System.Drawing.Point(369, 384)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(285, 75)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "表示"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(19, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 19)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "リストに表示"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "ライブラリに表示"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdALLOPARATE_LIST_HIDE
        '
        Me.cmdALLOPARATE_LIST_HIDE.Location = New System.Drawing.Point(198, 41)
        Me.cmdALLOPARATE_LIST_HIDE.Name = "cmdALLOPARATE_LIST_HIDE"
        Me.cmdALLOPARATE_LIST_HIDE.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIST_HIDE.TabIndex = 5
        Me.cmdALLOPARATE_LIST_HIDE.Text = "全非表示"
        Me.cmdALLOPARATE_LIST_HIDE.UseVisualStyleBackColor = True
        '
        'cmdALLOPARATE_LIBRARY_SHOW
        '
        Me.cmdALLOPARATE_LIBRARY_SHOW.Location = New System.Drawing.Point(114, 16)
        Me.cmdALLOPARATE_LIBRARY_SHOW.Name = "cmdALLOPARATE_LIBRARY_SHOW"
        Me.cmdALLOPARATE_LIBRARY_SHOW.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIBRARY_SHOW.TabIndex = 1
        Me.cmdALLOPARATE_LIBRARY_SHOW.Text = "全表示"
        Me.cmdALLOPARATE_LIBRARY_SHOW.UseVisualStyleBackColor = True
        '
        'cmdALLOPARATE_LIST_SHOW
        '
        Me.cmdALLOPARATE_LIST_SHOW.Location = New System.Drawing.Point(114, 41)
        Me.cmdALLOPARATE_LIST_SHOW.Name = "cmdALLOPARATE_LIST_SHOW"
        Me.cmdALLOPARATE_LIST_SHOW.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIST_SHOW.TabIndex = 4
        Me.cmdALLOPARATE_LIST_SHOW.Text = "全表示"
        Me.cmdALLOPARATE_LIST_SHOW.UseVisualStyleBackColor = True
        '
        'cmdALLOPARATE_LIBRARY_HIDE
        '
        Me.cmdALLOPARATE_LIBRARY_HIDE.Location = New System.Drawing.Point(198, 16)
        Me.cmdALLOPARATE_LIBRARY_HIDE.Name = "cmdALLOPARATE_LIBRARY_HIDE"
        Me.cmdALLOPARATE_LIBRARY_HIDE.Size = New System.Drawing.Size(74, 24)
        Me.cmdALLOPARATE_LIBRARY_HIDE.TabIndex = 2
        Me.cmdALLOPARATE_LIBRARY_HIDE.Text = "全非表示"
        Me.cmdALLOPARATE_LIBRARY_HIDE.UseVisualStyleBackColor = True
        '
        'KeywordManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(666, 506)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lsvKeyword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KeywordManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "キーワードの管理"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsvKeyword As csCore.Forms.csListView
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
End Class
