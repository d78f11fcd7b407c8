<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetImportOption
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
        Me.grpOTHER_OPTION = New System.Windows.Forms.GroupBox()
        Me.chkALinkOnly = New System.Windows.Forms.CheckBox()
        Me.cmdEXEC = New System.Windows.Forms.Button()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.grpOTHER_OPTION.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOTHER_OPTION
        '
        Me.grpOTHER_OPTION.Controls.Add(Me.chkALinkOnly)
        Me.grpOTHER_OPTION.Location = New System.Drawing.Point(12, 14)
        Me.grpOTHER_OPTION.Name = "grpOTHER_OPTION"
        Me.grpOTHER_OPTION.Size = New System.Drawing.Size(358, 46)
        Me.grpOTHER_OPTION.TabIndex = 46
        Me.grpOTHER_OPTION.TabStop = False
        Me.grpOTHER_OPTION.Text = "オプション"
        '
        'chkALinkOnly
        '
        Me.chkALinkOnly.AutoSize = True
        Me.chkALinkOnly.Location = New System.Drawing.Point(17, 20)
        Me.chkALinkOnly.Name = "chkALinkOnly"
        Me.chkALinkOnly.Size = New System.Drawing.Size(104, 16)
        Me.chkALinkOnly.TabIndex = 12
        Me.chkALinkOnly.Text = "<a>タグのみ抽出"
        Me.chkALinkOnly.UseVisualStyleBackColor = True
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEXEC.Location = New System.Drawing.Point(281, 73)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXEC.TabIndex = 47
        Me.cmdEXEC.Text = "インポート"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(12, 73)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 50
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'NetImportOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 109)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.grpOTHER_OPTION)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "NetImportOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HTTPインポートオプション"
        Me.grpOTHER_OPTION.ResumeLayout(False)
        Me.grpOTHER_OPTION.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOTHER_OPTION As System.Windows.Forms.GroupBox
    Friend WithEvents chkALinkOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
End Class
