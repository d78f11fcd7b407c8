<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagClickerManagerForm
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"1", " "}, -1)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("2")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("3")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("4")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("5")
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("6")
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("7")
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("8")
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("9")
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("0")
        Me.cobTAGCLICKER = New System.Windows.Forms.ComboBox
        Me.cmdADD = New System.Windows.Forms.Button
        Me.cmdDEL = New System.Windows.Forms.Button
        Me.cmdRENAME = New System.Windows.Forms.Button
        Me.lsvTAGSETS = New csCore.Forms.csListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.cmdCOPY = New System.Windows.Forms.Button
        Me.chkNOSETTINGKEY_HIDE = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoMODE_0 = New System.Windows.Forms.RadioButton
        Me.rdoMODE_2 = New System.Windows.Forms.RadioButton
        Me.rdoMODE_1 = New System.Windows.Forms.RadioButton
        Me.cmdRIGHT = New System.Windows.Forms.Button
        Me.cmdLEFT = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkMOVE_NEXT = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cobTAGCLICKER
        '
        Me.cobTAGCLICKER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAGCLICKER.FormattingEnabled = True
        Me.cobTAGCLICKER.Location = New System.Drawing.Point(4, 5)
        Me.cobTAGCLICKER.Name = "cobTAGCLICKER"
        Me.cobTAGCLICKER.Size = New System.Drawing.Size(176, 20)
        Me.cobTAGCLICKER.TabIndex = 0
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
        'lsvTAGSETS
        '
        Me.lsvTAGSETS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvTAGSETS.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lsvTAGSETS.CustomDraw = True
        Me.lsvTAGSETS.FullRowSelect = True
        Me.lsvTAGSETS.GridLines = True
        Me.lsvTAGSETS.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvTAGSETS.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14})
        Me.lsvTAGSETS.Location = New System.Drawing.Point(4, 94)
        Me.lsvTAGSETS.Name = "lsvTAGSETS"
        Me.lsvTAGSETS.Size = New System.Drawing.Size(242, 239)
        Me.lsvTAGSETS.TabIndex = 5
        Me.lsvTAGSETS.UseCompatibleStateImageBehavior = False
        Me.lsvTAGSETS.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No"
        Me.ColumnHeader1.Width = 27
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "タグ"
        Me.ColumnHeader4.Width = 195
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoMODE_0)
        Me.GroupBox1.Controls.Add(Me.rdoMODE_2)
        Me.GroupBox1.Controls.Add(Me.rdoMODE_1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 53)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(167, 35)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "モード"
        '
        'rdoMODE_0
        '
        Me.rdoMODE_0.AutoSize = True
        Me.rdoMODE_0.Location = New System.Drawing.Point(8, 13)
        Me.rdoMODE_0.Name = "rdoMODE_0"
        Me.rdoMODE_0.Size = New System.Drawing.Size(47, 16)
        Me.rdoMODE_0.TabIndex = 2
        Me.rdoMODE_0.TabStop = True
        Me.rdoMODE_0.Text = "編集"
        Me.rdoMODE_0.UseVisualStyleBackColor = True
        '
        'rdoMODE_2
        '
        Me.rdoMODE_2.AutoSize = True
        Me.rdoMODE_2.Location = New System.Drawing.Point(114, 13)
        Me.rdoMODE_2.Name = "rdoMODE_2"
        Me.rdoMODE_2.Size = New System.Drawing.Size(47, 16)
        Me.rdoMODE_2.TabIndex = 1
        Me.rdoMODE_2.TabStop = True
        Me.rdoMODE_2.Text = "削除"
        Me.rdoMODE_2.UseVisualStyleBackColor = True
        '
        'rdoMODE_1
        '
        Me.rdoMODE_1.AutoSize = True
        Me.rdoMODE_1.Location = New System.Drawing.Point(61, 13)
        Me.rdoMODE_1.Name = "rdoMODE_1"
        Me.rdoMODE_1.Size = New System.Drawing.Size(47, 16)
        Me.rdoMODE_1.TabIndex = 0
        Me.rdoMODE_1.TabStop = True
        Me.rdoMODE_1.Text = "追加"
        Me.rdoMODE_1.UseVisualStyleBackColor = True
        '
        'cmdRIGHT
        '
        Me.cmdRIGHT.Location = New System.Drawing.Point(211, 57)
        Me.cmdRIGHT.Name = "cmdRIGHT"
        Me.cmdRIGHT.Size = New System.Drawing.Size(37, 31)
        Me.cmdRIGHT.TabIndex = 8
        Me.cmdRIGHT.TabStop = False
        Me.cmdRIGHT.Text = "→"
        Me.cmdRIGHT.UseVisualStyleBackColor = True
        '
        'cmdLEFT
        '
        Me.cmdLEFT.Location = New System.Drawing.Point(173, 57)
        Me.cmdLEFT.Name = "cmdLEFT"
        Me.cmdLEFT.Size = New System.Drawing.Size(37, 31)
        Me.cmdLEFT.TabIndex = 9
        Me.cmdLEFT.TabStop = False
        Me.cmdLEFT.Text = "←"
        Me.cmdLEFT.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chkMOVE_NEXT)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 339)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 35)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "オプション"
        '
        'chkMOVE_NEXT
        '
        Me.chkMOVE_NEXT.AutoSize = True
        Me.chkMOVE_NEXT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkMOVE_NEXT.Location = New System.Drawing.Point(12, 13)
        Me.chkMOVE_NEXT.Name = "chkMOVE_NEXT"
        Me.chkMOVE_NEXT.Size = New System.Drawing.Size(148, 16)
        Me.chkMOVE_NEXT.TabIndex = 7
        Me.chkMOVE_NEXT.Text = "設定後、次の画像へ移動"
        Me.chkMOVE_NEXT.UseVisualStyleBackColor = True
        '
        'TagClickerManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 377)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdLEFT)
        Me.Controls.Add(Me.cmdRIGHT)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkNOSETTINGKEY_HIDE)
        Me.Controls.Add(Me.cmdCOPY)
        Me.Controls.Add(Me.cmdRENAME)
        Me.Controls.Add(Me.cmdDEL)
        Me.Controls.Add(Me.cmdADD)
        Me.Controls.Add(Me.cobTAGCLICKER)
        Me.Controls.Add(Me.lsvTAGSETS)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TagClickerManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タグクリッカー"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cobTAGCLICKER As System.Windows.Forms.ComboBox
    Friend WithEvents cmdADD As System.Windows.Forms.Button
    Friend WithEvents cmdDEL As System.Windows.Forms.Button
    Friend WithEvents cmdRENAME As System.Windows.Forms.Button
    Friend WithEvents lsvTAGSETS As csCore.Forms.csListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdCOPY As System.Windows.Forms.Button
    Friend WithEvents chkNOSETTINGKEY_HIDE As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMODE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMODE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents rdoMODE_0 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdRIGHT As System.Windows.Forms.Button
    Friend WithEvents cmdLEFT As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMOVE_NEXT As System.Windows.Forms.CheckBox
End Class
