<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetDanbooruCreateAlbum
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
        Me.cmdCREATE = New System.Windows.Forms.Button()
        Me.txtAlbumName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkTAGOPT_1 = New System.Windows.Forms.CheckBox()
        Me.cmdTAG_CNV_SETTING = New System.Windows.Forms.Button()
        Me.rdoTAGOPT_3 = New System.Windows.Forms.RadioButton()
        Me.rdoTAGOPT_2 = New System.Windows.Forms.RadioButton()
        Me.rdoTAGOPT_1 = New System.Windows.Forms.RadioButton()
        Me.cmdTAG_REMOVE_SETTING = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCREATE
        '
        Me.cmdCREATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCREATE.Location = New System.Drawing.Point(300, 140)
        Me.cmdCREATE.Name = "cmdCREATE"
        Me.cmdCREATE.Size = New System.Drawing.Size(97, 27)
        Me.cmdCREATE.TabIndex = 3
        Me.cmdCREATE.Text = "インポート開始"
        Me.cmdCREATE.UseVisualStyleBackColor = True
        '
        'txtAlbumName
        '
        Me.txtAlbumName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAlbumName.Location = New System.Drawing.Point(73, 12)
        Me.txtAlbumName.Name = "txtAlbumName"
        Me.txtAlbumName.Size = New System.Drawing.Size(324, 19)
        Me.txtAlbumName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "アルバム名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(300, 173)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(97, 27)
        Me.cmdCANCEL.TabIndex = 4
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdTAG_REMOVE_SETTING)
        Me.GroupBox1.Controls.Add(Me.chkTAGOPT_1)
        Me.GroupBox1.Controls.Add(Me.rdoTAGOPT_3)
        Me.GroupBox1.Controls.Add(Me.cmdTAG_CNV_SETTING)
        Me.GroupBox1.Controls.Add(Me.rdoTAGOPT_2)
        Me.GroupBox1.Controls.Add(Me.rdoTAGOPT_1)
        Me.GroupBox1.Location = New System.Drawing.Point(73, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(221, 151)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "タグ情報の取込"
        '
        'chkTAGOPT_1
        '
        Me.chkTAGOPT_1.AutoSize = True
        Me.chkTAGOPT_1.Location = New System.Drawing.Point(36, 47)
        Me.chkTAGOPT_1.Name = "chkTAGOPT_1"
        Me.chkTAGOPT_1.Size = New System.Drawing.Size(162, 16)
        Me.chkTAGOPT_1.TabIndex = 1
        Me.chkTAGOPT_1.TabStop = False
        Me.chkTAGOPT_1.Text = "変換未設定のタグも取り込む"
        Me.chkTAGOPT_1.UseVisualStyleBackColor = True
        '
        'cmdTAG_CNV_SETTING
        '
        Me.cmdTAG_CNV_SETTING.Location = New System.Drawing.Point(19, 120)
        Me.cmdTAG_CNV_SETTING.Name = "cmdTAG_CNV_SETTING"
        Me.cmdTAG_CNV_SETTING.Size = New System.Drawing.Size(86, 21)
        Me.cmdTAG_CNV_SETTING.TabIndex = 4
        Me.cmdTAG_CNV_SETTING.TabStop = False
        Me.cmdTAG_CNV_SETTING.Text = "タグ変換設定"
        Me.cmdTAG_CNV_SETTING.UseVisualStyleBackColor = True
        '
        'rdoTAGOPT_3
        '
        Me.rdoTAGOPT_3.AutoSize = True
        Me.rdoTAGOPT_3.Location = New System.Drawing.Point(19, 96)
        Me.rdoTAGOPT_3.Name = "rdoTAGOPT_3"
        Me.rdoTAGOPT_3.Size = New System.Drawing.Size(84, 16)
        Me.rdoTAGOPT_3.TabIndex = 3
        Me.rdoTAGOPT_3.TabStop = True
        Me.rdoTAGOPT_3.Text = "取り込まない"
        Me.rdoTAGOPT_3.UseVisualStyleBackColor = True
        '
        'rdoTAGOPT_2
        '
        Me.rdoTAGOPT_2.AutoSize = True
        Me.rdoTAGOPT_2.Location = New System.Drawing.Point(19, 70)
        Me.rdoTAGOPT_2.Name = "rdoTAGOPT_2"
        Me.rdoTAGOPT_2.Size = New System.Drawing.Size(102, 16)
        Me.rdoTAGOPT_2.TabIndex = 2
        Me.rdoTAGOPT_2.TabStop = True
        Me.rdoTAGOPT_2.Text = "そのまま取り込む"
        Me.rdoTAGOPT_2.UseVisualStyleBackColor = True
        '
        'rdoTAGOPT_1
        '
        Me.rdoTAGOPT_1.AutoSize = True
        Me.rdoTAGOPT_1.Location = New System.Drawing.Point(19, 24)
        Me.rdoTAGOPT_1.Name = "rdoTAGOPT_1"
        Me.rdoTAGOPT_1.Size = New System.Drawing.Size(107, 16)
        Me.rdoTAGOPT_1.TabIndex = 0
        Me.rdoTAGOPT_1.TabStop = True
        Me.rdoTAGOPT_1.Text = "変換して取り込む"
        Me.rdoTAGOPT_1.UseVisualStyleBackColor = True
        '
        'cmdTAG_REMOVE_SETTING
        '
        Me.cmdTAG_REMOVE_SETTING.Location = New System.Drawing.Point(109, 120)
        Me.cmdTAG_REMOVE_SETTING.Name = "cmdTAG_REMOVE_SETTING"
        Me.cmdTAG_REMOVE_SETTING.Size = New System.Drawing.Size(86, 21)
        Me.cmdTAG_REMOVE_SETTING.TabIndex = 5
        Me.cmdTAG_REMOVE_SETTING.TabStop = False
        Me.cmdTAG_REMOVE_SETTING.Text = "タグ除外設定"
        Me.cmdTAG_REMOVE_SETTING.UseVisualStyleBackColor = True
        '
        'NetDanbooruCreateAlbum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 211)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdCREATE)
        Me.Controls.Add(Me.txtAlbumName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NetDanbooruCreateAlbum"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "インポート設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCREATE As System.Windows.Forms.Button
    Friend WithEvents txtAlbumName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoTAGOPT_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTAGOPT_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTAGOPT_1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdTAG_CNV_SETTING As System.Windows.Forms.Button
    Friend WithEvents chkTAGOPT_1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTAG_REMOVE_SETTING As System.Windows.Forms.Button
End Class
