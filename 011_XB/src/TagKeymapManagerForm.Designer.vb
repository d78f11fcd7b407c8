<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagKeymapManagerForm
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"1", " "}, -1)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("2")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("3")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("4")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("5")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("6")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("7")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("8")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("9")
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("0")
        Me.cobTAGKEYMAP = New System.Windows.Forms.ComboBox()
        Me.cmdADD = New System.Windows.Forms.Button()
        Me.cmdDEL = New System.Windows.Forms.Button()
        Me.cmdRENAME = New System.Windows.Forms.Button()
        Me.lsvKEYMAP = New csCore.Forms.csListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.cmdCOPY = New System.Windows.Forms.Button()
        Me.chkNOSETTINGKEY_HIDE = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cobTAGKEYMAP
        '
        Me.cobTAGKEYMAP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAGKEYMAP.FormattingEnabled = True
        Me.cobTAGKEYMAP.Location = New System.Drawing.Point(4, 5)
        Me.cobTAGKEYMAP.Name = "cobTAGKEYMAP"
        Me.cobTAGKEYMAP.Size = New System.Drawing.Size(176, 20)
        Me.cobTAGKEYMAP.TabIndex = 0
        '
        'cmdADD
        '
        Me.cmdADD.Location = New System.Drawing.Point(4, 28)
        Me.cmdADD.Name = "cmdADD"
        Me.cmdADD.Size = New System.Drawing.Size(47, 19)
        Me.cmdADD.TabIndex = 2
        Me.cmdADD.TabStop = False
        Me.cmdADD.Text = "新規"
        Me.cmdADD.UseVisualStyleBackColor = True
        '
        'cmdDEL
        '
        Me.cmdDEL.Location = New System.Drawing.Point(100, 28)
        Me.cmdDEL.Name = "cmdDEL"
        Me.cmdDEL.Size = New System.Drawing.Size(47, 19)
        Me.cmdDEL.TabIndex = 4
        Me.cmdDEL.TabStop = False
        Me.cmdDEL.Text = "削除"
        Me.cmdDEL.UseVisualStyleBackColor = True
        '
        'cmdRENAME
        '
        Me.cmdRENAME.Location = New System.Drawing.Point(182, 5)
        Me.cmdRENAME.Name = "cmdRENAME"
        Me.cmdRENAME.Size = New System.Drawing.Size(65, 19)
        Me.cmdRENAME.TabIndex = 1
        Me.cmdRENAME.TabStop = False
        Me.cmdRENAME.Text = "名称変更"
        Me.cmdRENAME.UseVisualStyleBackColor = True
        '
        'lsvKEYMAP
        '
        Me.lsvKEYMAP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lsvKEYMAP.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvKEYMAP.CustomDraw = True
        Me.lsvKEYMAP.FullRowSelect = True
        Me.lsvKEYMAP.GridLines = True
        Me.lsvKEYMAP.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvKEYMAP.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10})
        Me.lsvKEYMAP.Location = New System.Drawing.Point(4, 52)
        Me.lsvKEYMAP.Name = "lsvKEYMAP"
        Me.lsvKEYMAP.Size = New System.Drawing.Size(242, 239)
        Me.lsvKEYMAP.TabIndex = 5
        Me.lsvKEYMAP.UseCompatibleStateImageBehavior = False
        Me.lsvKEYMAP.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "キー"
        Me.ColumnHeader3.Width = 43
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "タグ"
        Me.ColumnHeader4.Width = 185
        '
        'cmdCOPY
        '
        Me.cmdCOPY.Location = New System.Drawing.Point(52, 28)
        Me.cmdCOPY.Name = "cmdCOPY"
        Me.cmdCOPY.Size = New System.Drawing.Size(47, 19)
        Me.cmdCOPY.TabIndex = 3
        Me.cmdCOPY.TabStop = False
        Me.cmdCOPY.Text = "コピー"
        Me.cmdCOPY.UseVisualStyleBackColor = True
        '
        'chkNOSETTINGKEY_HIDE
        '
        Me.chkNOSETTINGKEY_HIDE.AutoSize = True
        Me.chkNOSETTINGKEY_HIDE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkNOSETTINGKEY_HIDE.Location = New System.Drawing.Point(153, 30)
        Me.chkNOSETTINGKEY_HIDE.Name = "chkNOSETTINGKEY_HIDE"
        Me.chkNOSETTINGKEY_HIDE.Size = New System.Drawing.Size(96, 16)
        Me.chkNOSETTINGKEY_HIDE.TabIndex = 6
        Me.chkNOSETTINGKEY_HIDE.Text = "未設定非表示"
        Me.chkNOSETTINGKEY_HIDE.UseVisualStyleBackColor = True
        '
        'TagKeymapManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 294)
        Me.Controls.Add(Me.chkNOSETTINGKEY_HIDE)
        Me.Controls.Add(Me.cmdCOPY)
        Me.Controls.Add(Me.cmdRENAME)
        Me.Controls.Add(Me.cmdDEL)
        Me.Controls.Add(Me.cmdADD)
        Me.Controls.Add(Me.cobTAGKEYMAP)
        Me.Controls.Add(Me.lsvKEYMAP)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TagKeymapManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タグキーマップ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cobTAGKEYMAP As System.Windows.Forms.ComboBox
    Friend WithEvents cmdADD As System.Windows.Forms.Button
    Friend WithEvents cmdDEL As System.Windows.Forms.Button
    Friend WithEvents cmdRENAME As System.Windows.Forms.Button
    Friend WithEvents lsvKEYMAP As csCore.Forms.csListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdCOPY As System.Windows.Forms.Button
    Friend WithEvents chkNOSETTINGKEY_HIDE As System.Windows.Forms.CheckBox
End Class
