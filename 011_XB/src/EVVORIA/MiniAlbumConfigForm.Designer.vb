Imports XB
Namespace Global.EVVORIA
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MiniAlbumConfigForm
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

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdCREATE = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.cobTypeName0 = New System.Windows.Forms.ComboBox
        Me.cobValue0 = New System.Windows.Forms.ComboBox
        Me.cobMark0 = New System.Windows.Forms.ComboBox
        Me.cobMark1 = New System.Windows.Forms.ComboBox
        Me.cobValue1 = New System.Windows.Forms.ComboBox
        Me.cobTypeName1 = New System.Windows.Forms.ComboBox
        Me.cobMark2 = New System.Windows.Forms.ComboBox
        Me.cobValue2 = New System.Windows.Forms.ComboBox
        Me.cobTypeName2 = New System.Windows.Forms.ComboBox
        Me.cobMark3 = New System.Windows.Forms.ComboBox
        Me.cobValue3 = New System.Windows.Forms.ComboBox
        Me.cobTypeName3 = New System.Windows.Forms.ComboBox
        Me.cobMark4 = New System.Windows.Forms.ComboBox
        Me.cobValue4 = New System.Windows.Forms.ComboBox
        Me.cobTypeName4 = New System.Windows.Forms.ComboBox
        Me.grpCRITERIA = New System.Windows.Forms.GroupBox
        Me.cmdUserOption = New System.Windows.Forms.Button
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.rdoTYP2 = New System.Windows.Forms.RadioButton
        Me.rdoTYP1 = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chkPARENT_INHERIT = New System.Windows.Forms.CheckBox
        Me.grpCRITERIA.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(427, 314)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(101, 27)
        Me.cmdCANCEL.TabIndex = 6
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdCREATE
        '
        Me.cmdCREATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCREATE.Location = New System.Drawing.Point(312, 314)
        Me.cmdCREATE.Name = "cmdCREATE"
        Me.cmdCREATE.Size = New System.Drawing.Size(97, 27)
        Me.cmdCREATE.TabIndex = 5
        Me.cmdCREATE.Text = "作成"
        Me.cmdCREATE.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtName.Location = New System.Drawing.Point(86, 55)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(279, 19)
        Me.txtName.TabIndex = 2
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(7, 57)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(79, 19)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "ミニアルバム名"
        '
        'cobTypeName0
        '
        Me.cobTypeName0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTypeName0.FormattingEnabled = True
        Me.cobTypeName0.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobTypeName0.Location = New System.Drawing.Point(13, 21)
        Me.cobTypeName0.Name = "cobTypeName0"
        Me.cobTypeName0.Size = New System.Drawing.Size(113, 20)
        Me.cobTypeName0.TabIndex = 0
        '
        'cobValue0
        '
        Me.cobValue0.FormattingEnabled = True
        Me.cobValue0.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobValue0.Location = New System.Drawing.Point(132, 20)
        Me.cobValue0.Name = "cobValue0"
        Me.cobValue0.Size = New System.Drawing.Size(260, 20)
        Me.cobValue0.TabIndex = 1
        '
        'cobMark0
        '
        Me.cobMark0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMark0.FormattingEnabled = True
        Me.cobMark0.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMark0.Location = New System.Drawing.Point(398, 20)
        Me.cobMark0.Name = "cobMark0"
        Me.cobMark0.Size = New System.Drawing.Size(86, 20)
        Me.cobMark0.TabIndex = 2
        '
        'cobMark1
        '
        Me.cobMark1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMark1.FormattingEnabled = True
        Me.cobMark1.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMark1.Location = New System.Drawing.Point(398, 46)
        Me.cobMark1.Name = "cobMark1"
        Me.cobMark1.Size = New System.Drawing.Size(86, 20)
        Me.cobMark1.TabIndex = 5
        '
        'cobValue1
        '
        Me.cobValue1.FormattingEnabled = True
        Me.cobValue1.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobValue1.Location = New System.Drawing.Point(132, 46)
        Me.cobValue1.Name = "cobValue1"
        Me.cobValue1.Size = New System.Drawing.Size(260, 20)
        Me.cobValue1.TabIndex = 4
        '
        'cobTypeName1
        '
        Me.cobTypeName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTypeName1.FormattingEnabled = True
        Me.cobTypeName1.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobTypeName1.Location = New System.Drawing.Point(13, 47)
        Me.cobTypeName1.Name = "cobTypeName1"
        Me.cobTypeName1.Size = New System.Drawing.Size(113, 20)
        Me.cobTypeName1.TabIndex = 3
        '
        'cobMark2
        '
        Me.cobMark2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMark2.FormattingEnabled = True
        Me.cobMark2.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMark2.Location = New System.Drawing.Point(398, 72)
        Me.cobMark2.Name = "cobMark2"
        Me.cobMark2.Size = New System.Drawing.Size(86, 20)
        Me.cobMark2.TabIndex = 8
        '
        'cobValue2
        '
        Me.cobValue2.FormattingEnabled = True
        Me.cobValue2.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobValue2.Location = New System.Drawing.Point(132, 72)
        Me.cobValue2.Name = "cobValue2"
        Me.cobValue2.Size = New System.Drawing.Size(260, 20)
        Me.cobValue2.TabIndex = 7
        '
        'cobTypeName2
        '
        Me.cobTypeName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTypeName2.FormattingEnabled = True
        Me.cobTypeName2.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobTypeName2.Location = New System.Drawing.Point(13, 73)
        Me.cobTypeName2.Name = "cobTypeName2"
        Me.cobTypeName2.Size = New System.Drawing.Size(113, 20)
        Me.cobTypeName2.TabIndex = 6
        '
        'cobMark3
        '
        Me.cobMark3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMark3.FormattingEnabled = True
        Me.cobMark3.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMark3.Location = New System.Drawing.Point(398, 98)
        Me.cobMark3.Name = "cobMark3"
        Me.cobMark3.Size = New System.Drawing.Size(86, 20)
        Me.cobMark3.TabIndex = 11
        '
        'cobValue3
        '
        Me.cobValue3.FormattingEnabled = True
        Me.cobValue3.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobValue3.Location = New System.Drawing.Point(132, 98)
        Me.cobValue3.Name = "cobValue3"
        Me.cobValue3.Size = New System.Drawing.Size(260, 20)
        Me.cobValue3.TabIndex = 10
        '
        'cobTypeName3
        '
        Me.cobTypeName3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTypeName3.FormattingEnabled = True
        Me.cobTypeName3.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobTypeName3.Location = New System.Drawing.Point(13, 99)
        Me.cobTypeName3.Name = "cobTypeName3"
        Me.cobTypeName3.Size = New System.Drawing.Size(113, 20)
        Me.cobTypeName3.TabIndex = 9
        '
        'cobMark4
        '
        Me.cobMark4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMark4.FormattingEnabled = True
        Me.cobMark4.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMark4.Location = New System.Drawing.Point(398, 124)
        Me.cobMark4.Name = "cobMark4"
        Me.cobMark4.Size = New System.Drawing.Size(86, 20)
        Me.cobMark4.TabIndex = 14
        '
        'cobValue4
        '
        Me.cobValue4.FormattingEnabled = True
        Me.cobValue4.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobValue4.Location = New System.Drawing.Point(132, 124)
        Me.cobValue4.Name = "cobValue4"
        Me.cobValue4.Size = New System.Drawing.Size(260, 20)
        Me.cobValue4.TabIndex = 13
        '
        'cobTypeName4
        '
        Me.cobTypeName4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTypeName4.FormattingEnabled = True
        Me.cobTypeName4.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobTypeName4.Location = New System.Drawing.Point(13, 125)
        Me.cobTypeName4.Name = "cobTypeName4"
        Me.cobTypeName4.Size = New System.Drawing.Size(113, 20)
        Me.cobTypeName4.TabIndex = 12
        '
        'grpCRITERIA
        '
        Me.grpCRITERIA.Controls.Add(Me.cobTypeName0)
        Me.grpCRITERIA.Controls.Add(Me.cobMark4)
        Me.grpCRITERIA.Controls.Add(Me.cobValue0)
        Me.grpCRITERIA.Controls.Add(Me.cobValue4)
        Me.grpCRITERIA.Controls.Add(Me.cobMark0)
        Me.grpCRITERIA.Controls.Add(Me.cobTypeName4)
        Me.grpCRITERIA.Controls.Add(Me.cobTypeName1)
        Me.grpCRITERIA.Controls.Add(Me.cobMark3)
        Me.grpCRITERIA.Controls.Add(Me.cobValue1)
        Me.grpCRITERIA.Controls.Add(Me.cobValue3)
        Me.grpCRITERIA.Controls.Add(Me.cobMark1)
        Me.grpCRITERIA.Controls.Add(Me.cobTypeName3)
        Me.grpCRITERIA.Controls.Add(Me.cobTypeName2)
        Me.grpCRITERIA.Controls.Add(Me.cobMark2)
        Me.grpCRITERIA.Controls.Add(Me.cobValue2)
        Me.grpCRITERIA.Location = New System.Drawing.Point(6, 13)
        Me.grpCRITERIA.Name = "grpCRITERIA"
        Me.grpCRITERIA.Size = New System.Drawing.Size(498, 158)
        Me.grpCRITERIA.TabIndex = 0
        Me.grpCRITERIA.TabStop = False
        Me.grpCRITERIA.Text = "検索条件"
        '
        'cmdUserOption
        '
        Me.cmdUserOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserOption.Location = New System.Drawing.Point(9, 3)
        Me.cmdUserOption.Name = "cmdUserOption"
        Me.cmdUserOption.Size = New System.Drawing.Size(101, 27)
        Me.cmdUserOption.TabIndex = 7
        Me.cmdUserOption.TabStop = False
        Me.cmdUserOption.Text = "詳細設定"
        Me.cmdUserOption.UseVisualStyleBackColor = True
        Me.cmdUserOption.Visible = False
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.rdoTYP2)
        Me.GroupBox18.Controls.Add(Me.rdoTYP1)
        Me.GroupBox18.Location = New System.Drawing.Point(327, 3)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(180, 38)
        Me.GroupBox18.TabIndex = 0
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "種類"
        '
        'rdoTYP2
        '
        Me.rdoTYP2.AutoSize = True
        Me.rdoTYP2.Location = New System.Drawing.Point(90, 15)
        Me.rdoTYP2.Name = "rdoTYP2"
        Me.rdoTYP2.Size = New System.Drawing.Size(78, 16)
        Me.rdoTYP2.TabIndex = 1
        Me.rdoTYP2.TabStop = True
        Me.rdoTYP2.Text = "ミニアルバム"
        Me.rdoTYP2.UseVisualStyleBackColor = True
        '
        'rdoTYP1
        '
        Me.rdoTYP1.AutoSize = True
        Me.rdoTYP1.Location = New System.Drawing.Point(19, 15)
        Me.rdoTYP1.Name = "rdoTYP1"
        Me.rdoTYP1.Size = New System.Drawing.Size(58, 16)
        Me.rdoTYP1.TabIndex = 0
        Me.rdoTYP1.TabStop = True
        Me.rdoTYP1.Text = "フォルダ"
        Me.rdoTYP1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(9, 89)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(520, 213)
        Me.TabControl1.TabIndex = 3
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpCRITERIA)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(512, 187)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本検索条件"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkPARENT_INHERIT)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(512, 187)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "オプション"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkPARENT_INHERIT
        '
        Me.chkPARENT_INHERIT.Location = New System.Drawing.Point(12, 14)
        Me.chkPARENT_INHERIT.Name = "chkPARENT_INHERIT"
        Me.chkPARENT_INHERIT.Size = New System.Drawing.Size(216, 19)
        Me.chkPARENT_INHERIT.TabIndex = 4
        Me.chkPARENT_INHERIT.Text = "子ミニアルバムに条件を継承"
        Me.chkPARENT_INHERIT.UseVisualStyleBackColor = True
        '
        'MiniAlbumConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(535, 346)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox18)
        Me.Controls.Add(Me.cmdUserOption)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdCREATE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MiniAlbumConfigForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ミニアルバムの新規作成"
        Me.grpCRITERIA.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdCREATE As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cobTypeName0 As System.Windows.Forms.ComboBox
    Friend WithEvents cobValue0 As System.Windows.Forms.ComboBox
    Friend WithEvents cobMark0 As System.Windows.Forms.ComboBox
    Friend WithEvents cobMark1 As System.Windows.Forms.ComboBox
    Friend WithEvents cobValue1 As System.Windows.Forms.ComboBox
    Friend WithEvents cobTypeName1 As System.Windows.Forms.ComboBox
    Friend WithEvents cobMark2 As System.Windows.Forms.ComboBox
    Friend WithEvents cobValue2 As System.Windows.Forms.ComboBox
    Friend WithEvents cobTypeName2 As System.Windows.Forms.ComboBox
    Friend WithEvents cobMark3 As System.Windows.Forms.ComboBox
    Friend WithEvents cobValue3 As System.Windows.Forms.ComboBox
    Friend WithEvents cobTypeName3 As System.Windows.Forms.ComboBox
    Friend WithEvents cobMark4 As System.Windows.Forms.ComboBox
    Friend WithEvents cobValue4 As System.Windows.Forms.ComboBox
    Friend WithEvents cobTypeName4 As System.Windows.Forms.ComboBox
    Friend WithEvents grpCRITERIA As System.Windows.Forms.GroupBox
    Friend WithEvents cmdUserOption As System.Windows.Forms.Button
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoTYP2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTYP1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents chkPARENT_INHERIT As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
End Class
End Namespace
