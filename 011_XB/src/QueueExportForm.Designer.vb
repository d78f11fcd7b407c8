<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueueExportForm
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
        Me.cmdREF = New System.Windows.Forms.Button
        Me.txtPROJECT_PATH = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmdEXEC = New System.Windows.Forms.Button
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.grpOTHER_OPTION = New System.Windows.Forms.GroupBox
        Me.chkTAG_INHERIT = New System.Windows.Forms.CheckBox
        Me.chkALBUM_INHERIT = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblEXPORT_OBJECT_NAME = New System.Windows.Forms.Label
        Me.grpOTHER_OPTION.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdREF
        '
        Me.cmdREF.Location = New System.Drawing.Point(540, 43)
        Me.cmdREF.Name = "cmdREF"
        Me.cmdREF.Size = New System.Drawing.Size(43, 19)
        Me.cmdREF.TabIndex = 4
        Me.cmdREF.Text = "参照"
        Me.cmdREF.UseVisualStyleBackColor = True
        '
        'txtPROJECT_PATH
        '
        Me.txtPROJECT_PATH.Location = New System.Drawing.Point(134, 43)
        Me.txtPROJECT_PATH.Name = "txtPROJECT_PATH"
        Me.txtPROJECT_PATH.Size = New System.Drawing.Size(405, 19)
        Me.txtPROJECT_PATH.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(12, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(115, 19)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "プロジェクトファイルパス"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Location = New System.Drawing.Point(395, 112)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(91, 27)
        Me.cmdEXEC.TabIndex = 6
        Me.cmdEXEC.Text = "エクスポート開始"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(492, 112)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(91, 27)
        Me.cmdCANCEL.TabIndex = 7
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'grpOTHER_OPTION
        '
        Me.grpOTHER_OPTION.Controls.Add(Me.chkTAG_INHERIT)
        Me.grpOTHER_OPTION.Controls.Add(Me.chkALBUM_INHERIT)
        Me.grpOTHER_OPTION.Location = New System.Drawing.Point(134, 72)
        Me.grpOTHER_OPTION.Name = "grpOTHER_OPTION"
        Me.grpOTHER_OPTION.Size = New System.Drawing.Size(255, 67)
        Me.grpOTHER_OPTION.TabIndex = 5
        Me.grpOTHER_OPTION.TabStop = False
        Me.grpOTHER_OPTION.Text = "エクスポートオプション"
        '
        'chkTAG_INHERIT
        '
        Me.chkTAG_INHERIT.AutoSize = True
        Me.chkTAG_INHERIT.Location = New System.Drawing.Point(17, 42)
        Me.chkTAG_INHERIT.Name = "chkTAG_INHERIT"
        Me.chkTAG_INHERIT.Size = New System.Drawing.Size(117, 16)
        Me.chkTAG_INHERIT.TabIndex = 1
        Me.chkTAG_INHERIT.Text = "タグ情報を継承する"
        Me.chkTAG_INHERIT.UseVisualStyleBackColor = True
        '
        'chkALBUM_INHERIT
        '
        Me.chkALBUM_INHERIT.AutoSize = True
        Me.chkALBUM_INHERIT.Location = New System.Drawing.Point(17, 20)
        Me.chkALBUM_INHERIT.Name = "chkALBUM_INHERIT"
        Me.chkALBUM_INHERIT.Size = New System.Drawing.Size(139, 16)
        Me.chkALBUM_INHERIT.TabIndex = 0
        Me.chkALBUM_INHERIT.Text = "アルバム情報を継承する"
        Me.chkALBUM_INHERIT.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "選択されたオブジェクト"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEXPORT_OBJECT_NAME
        '
        Me.lblEXPORT_OBJECT_NAME.Location = New System.Drawing.Point(132, 12)
        Me.lblEXPORT_OBJECT_NAME.Name = "lblEXPORT_OBJECT_NAME"
        Me.lblEXPORT_OBJECT_NAME.Size = New System.Drawing.Size(451, 19)
        Me.lblEXPORT_OBJECT_NAME.TabIndex = 1
        Me.lblEXPORT_OBJECT_NAME.Text = "１２３４５"
        Me.lblEXPORT_OBJECT_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'QueueExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 146)
        Me.Controls.Add(Me.lblEXPORT_OBJECT_NAME)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grpOTHER_OPTION)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cmdREF)
        Me.Controls.Add(Me.txtPROJECT_PATH)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QueueExportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "別プロジェクトへエクスポート"
        Me.grpOTHER_OPTION.ResumeLayout(False)
        Me.grpOTHER_OPTION.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdREF As System.Windows.Forms.Button
    Friend WithEvents txtPROJECT_PATH As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents grpOTHER_OPTION As System.Windows.Forms.GroupBox
    Friend WithEvents chkALBUM_INHERIT As System.Windows.Forms.CheckBox
    Friend WithEvents chkTAG_INHERIT As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEXPORT_OBJECT_NAME As System.Windows.Forms.Label
End Class
