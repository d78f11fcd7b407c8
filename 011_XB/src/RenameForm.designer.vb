<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RenameForm
    Inherits System.Windows.Forms.Form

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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdEXEC = New System.Windows.Forms.Button()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVIEWBACKOPT3_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.nudVIEWPADDING = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.rdoVIEWBACKOPT_1 = New System.Windows.Forms.RadioButton()
        Me.chkUSE_MINISLIDEVIEW = New System.Windows.Forms.CheckBox()
        Me.cmdVIEWBACKOPT3_1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudVIEWPADDING, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ListView1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 511)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ファイルリスト"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Location = New System.Drawing.Point(11, 18)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(330, 482)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Location = New System.Drawing.Point(370, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(412, 170)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "プレビュー"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(7, 19)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 139)
        Me.Panel1.TabIndex = 0
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Location = New System.Drawing.Point(520, 483)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(127, 40)
        Me.cmdEXEC.TabIndex = 45
        Me.cmdEXEC.Text = "実行"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(653, 483)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(127, 40)
        Me.cmdCANCEL.TabIndex = 46
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(375, 201)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 19)
        Me.Label15.TabIndex = 47
        Me.Label15.Text = "現ファイル名"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(454, 201)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(293, 19)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "現ファイル名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(375, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 19)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "新ファイル名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVIEWBACKOPT3_1
        '
        Me.txtVIEWBACKOPT3_1.Location = New System.Drawing.Point(454, 232)
        Me.txtVIEWBACKOPT3_1.Name = "txtVIEWBACKOPT3_1"
        Me.txtVIEWBACKOPT3_1.Size = New System.Drawing.Size(250, 19)
        Me.txtVIEWBACKOPT3_1.TabIndex = 50
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.nudVIEWPADDING)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.rdoVIEWBACKOPT_1)
        Me.GroupBox3.Controls.Add(Me.chkUSE_MINISLIDEVIEW)
        Me.GroupBox3.Location = New System.Drawing.Point(370, 289)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(412, 181)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "一括変更"
        '
        'nudVIEWPADDING
        '
        Me.nudVIEWPADDING.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING.Location = New System.Drawing.Point(290, 42)
        Me.nudVIEWPADDING.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING.Name = "nudVIEWPADDING"
        Me.nudVIEWPADDING.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING.TabIndex = 57
        Me.nudVIEWPADDING.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(217, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 19)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "連番の桁数"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(82, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(305, 19)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "現ファイル名"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 19)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "～"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(82, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(305, 19)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "現ファイル名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 19)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "プレビュー"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(109, 91)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(225, 19)
        Me.TextBox1.TabIndex = 51
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(64, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 19)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "名称"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(38, 69)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(109, 16)
        Me.RadioButton1.TabIndex = 30
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "任意名称 + 連番"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'rdoVIEWBACKOPT_1
        '
        Me.rdoVIEWBACKOPT_1.AutoSize = True
        Me.rdoVIEWBACKOPT_1.Location = New System.Drawing.Point(38, 45)
        Me.rdoVIEWBACKOPT_1.Name = "rdoVIEWBACKOPT_1"
        Me.rdoVIEWBACKOPT_1.Size = New System.Drawing.Size(109, 16)
        Me.rdoVIEWBACKOPT_1.TabIndex = 29
        Me.rdoVIEWBACKOPT_1.TabStop = True
        Me.rdoVIEWBACKOPT_1.Text = "日付書式 + 連番"
        Me.rdoVIEWBACKOPT_1.UseVisualStyleBackColor = True
        '
        'chkUSE_MINISLIDEVIEW
        '
        Me.chkUSE_MINISLIDEVIEW.Location = New System.Drawing.Point(16, 18)
        Me.chkUSE_MINISLIDEVIEW.Name = "chkUSE_MINISLIDEVIEW"
        Me.chkUSE_MINISLIDEVIEW.Size = New System.Drawing.Size(179, 19)
        Me.chkUSE_MINISLIDEVIEW.TabIndex = 28
        Me.chkUSE_MINISLIDEVIEW.Text = "ファイル名の一括変更を行う"
        Me.chkUSE_MINISLIDEVIEW.UseVisualStyleBackColor = True
        '
        'cmdVIEWBACKOPT3_1
        '
        Me.cmdVIEWBACKOPT3_1.Location = New System.Drawing.Point(710, 255)
        Me.cmdVIEWBACKOPT3_1.Name = "cmdVIEWBACKOPT3_1"
        Me.cmdVIEWBACKOPT3_1.Size = New System.Drawing.Size(72, 19)
        Me.cmdVIEWBACKOPT3_1.TabIndex = 52
        Me.cmdVIEWBACKOPT3_1.Text = "前の画像"
        Me.cmdVIEWBACKOPT3_1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(710, 232)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 19)
        Me.Button2.TabIndex = 53
        Me.Button2.Text = "次の画像"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RenameForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 535)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdVIEWBACKOPT3_1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtVIEWBACKOPT3_1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RenameForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイル名の変更"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudVIEWPADDING, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVIEWBACKOPT3_1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVIEWBACKOPT3_1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkUSE_MINISLIDEVIEW As System.Windows.Forms.CheckBox
    Friend WithEvents rdoVIEWBACKOPT_1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudVIEWPADDING As System.Windows.Forms.NumericUpDown
End Class
