Imports csCore.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterTagForm
    Inherits csDialogBaseForm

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
        Me.lblFILTER_NAME = New System.Windows.Forms.Label
        Me.cobTAG = New System.Windows.Forms.ComboBox
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cobMARK = New System.Windows.Forms.ComboBox
        Me.cmdDELETE = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoDISPTAG_1 = New System.Windows.Forms.RadioButton
        Me.rdoDISPTAG_2 = New System.Windows.Forms.RadioButton
        Me.rdoDISPTAG_3 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(12, 68)
        Me.lblFILTER_NAME.Name = "lblFILTER_NAME"
        Me.lblFILTER_NAME.Size = New System.Drawing.Size(39, 19)
        Me.lblFILTER_NAME.TabIndex = 1
        Me.lblFILTER_NAME.Text = "タグ"
        Me.lblFILTER_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobTAG
        '
        Me.cobTAG.FormattingEnabled = True
        Me.cobTAG.Location = New System.Drawing.Point(53, 67)
        Me.cobTAG.Name = "cobTAG"
        Me.cobTAG.Size = New System.Drawing.Size(240, 20)
        Me.cobTAG.TabIndex = 2
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(299, 110)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(80, 20)
        Me.cmdCANCEL.TabIndex = 5
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(213, 110)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 20)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cobMARK
        '
        Me.cobMARK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMARK.FormattingEnabled = True
        Me.cobMARK.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMARK.Location = New System.Drawing.Point(293, 67)
        Me.cobMARK.Name = "cobMARK"
        Me.cobMARK.Size = New System.Drawing.Size(86, 20)
        Me.cobMARK.TabIndex = 3
        '
        'cmdDELETE
        '
        Me.cmdDELETE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDELETE.Location = New System.Drawing.Point(14, 110)
        Me.cmdDELETE.Name = "cmdDELETE"
        Me.cmdDELETE.Size = New System.Drawing.Size(80, 20)
        Me.cmdDELETE.TabIndex = 6
        Me.cmdDELETE.Text = "削除"
        Me.cmdDELETE.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoDISPTAG_3)
        Me.GroupBox1.Controls.Add(Me.rdoDISPTAG_2)
        Me.GroupBox1.Controls.Add(Me.rdoDISPTAG_1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(326, 44)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "リスト表示方法"
        '
        'rdoDISPTAG_1
        '
        Me.rdoDISPTAG_1.AutoSize = True
        Me.rdoDISPTAG_1.Location = New System.Drawing.Point(15, 18)
        Me.rdoDISPTAG_1.Name = "rdoDISPTAG_1"
        Me.rdoDISPTAG_1.Size = New System.Drawing.Size(47, 16)
        Me.rdoDISPTAG_1.TabIndex = 0
        Me.rdoDISPTAG_1.TabStop = True
        Me.rdoDISPTAG_1.Text = "通常"
        Me.rdoDISPTAG_1.UseVisualStyleBackColor = True
        '
        'rdoDISPTAG_2
        '
        Me.rdoDISPTAG_2.AutoSize = True
        Me.rdoDISPTAG_2.Location = New System.Drawing.Point(68, 18)
        Me.rdoDISPTAG_2.Name = "rdoDISPTAG_2"
        Me.rdoDISPTAG_2.Size = New System.Drawing.Size(104, 16)
        Me.rdoDISPTAG_2.TabIndex = 1
        Me.rdoDISPTAG_2.TabStop = True
        Me.rdoDISPTAG_2.Text = "全てのタグを表示"
        Me.rdoDISPTAG_2.UseVisualStyleBackColor = True
        '
        'rdoDISPTAG_3
        '
        Me.rdoDISPTAG_3.AutoSize = True
        Me.rdoDISPTAG_3.Location = New System.Drawing.Point(178, 18)
        Me.rdoDISPTAG_3.Name = "rdoDISPTAG_3"
        Me.rdoDISPTAG_3.Size = New System.Drawing.Size(143, 16)
        Me.rdoDISPTAG_3.TabIndex = 2
        Me.rdoDISPTAG_3.TabStop = True
        Me.rdoDISPTAG_3.Text = "画面表示中のタグを表示"
        Me.rdoDISPTAG_3.UseVisualStyleBackColor = True
        '
        'FilterTagForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 136)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdDELETE)
        Me.Controls.Add(Me.cobMARK)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cobTAG)
        Me.Controls.Add(Me.lblFILTER_NAME)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterTagForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タグ条件指定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents cobTAG As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cobMARK As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDELETE As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDISPTAG_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDISPTAG_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDISPTAG_3 As System.Windows.Forms.RadioButton
End Class
