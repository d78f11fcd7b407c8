<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZIPImportOption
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
        Me.grpOTHER_OPTION = New System.Windows.Forms.GroupBox
        Me.chkUSE_FOLDERNAME = New System.Windows.Forms.CheckBox
        Me.cmdEXEC = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblPreviewAlbumName = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblPreviewFileName = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.grpOTHER_OPTION.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOTHER_OPTION
        '
        Me.grpOTHER_OPTION.Controls.Add(Me.chkUSE_FOLDERNAME)
        Me.grpOTHER_OPTION.Location = New System.Drawing.Point(12, 14)
        Me.grpOTHER_OPTION.Name = "grpOTHER_OPTION"
        Me.grpOTHER_OPTION.Size = New System.Drawing.Size(358, 46)
        Me.grpOTHER_OPTION.TabIndex = 46
        Me.grpOTHER_OPTION.TabStop = False
        Me.grpOTHER_OPTION.Text = "その他オプション"
        '
        'chkUSE_FOLDERNAME
        '
        Me.chkUSE_FOLDERNAME.AutoSize = True
        Me.chkUSE_FOLDERNAME.Location = New System.Drawing.Point(17, 20)
        Me.chkUSE_FOLDERNAME.Name = "chkUSE_FOLDERNAME"
        Me.chkUSE_FOLDERNAME.Size = New System.Drawing.Size(193, 16)
        Me.chkUSE_FOLDERNAME.TabIndex = 12
        Me.chkUSE_FOLDERNAME.Text = "アルバム名にZIP内フォルダ名を使用"
        Me.chkUSE_FOLDERNAME.UseVisualStyleBackColor = True
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEXEC.Location = New System.Drawing.Point(281, 152)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXEC.TabIndex = 47
        Me.cmdEXEC.Text = "インポート"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPreviewAlbumName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblPreviewFileName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(358, 80)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "名称プレビュー"
        '
        'lblPreviewAlbumName
        '
        Me.lblPreviewAlbumName.Location = New System.Drawing.Point(82, 25)
        Me.lblPreviewAlbumName.Name = "lblPreviewAlbumName"
        Me.lblPreviewAlbumName.Size = New System.Drawing.Size(269, 19)
        Me.lblPreviewAlbumName.TabIndex = 35
        Me.lblPreviewAlbumName.Text = "アルバム名"
        Me.lblPreviewAlbumName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(15, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 19)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "アルバム名"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPreviewFileName
        '
        Me.lblPreviewFileName.Location = New System.Drawing.Point(82, 49)
        Me.lblPreviewFileName.Name = "lblPreviewFileName"
        Me.lblPreviewFileName.Size = New System.Drawing.Size(269, 19)
        Me.lblPreviewFileName.TabIndex = 33
        Me.lblPreviewFileName.Text = "ファイル名"
        Me.lblPreviewFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(15, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 19)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "ファイル名"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(12, 152)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 50
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'ZIPImportOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 183)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.grpOTHER_OPTION)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ZIPImportOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZIPインポートオプション"
        Me.grpOTHER_OPTION.ResumeLayout(False)
        Me.grpOTHER_OPTION.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOTHER_OPTION As System.Windows.Forms.GroupBox
    Friend WithEvents chkUSE_FOLDERNAME As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPreviewFileName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblPreviewAlbumName As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
End Class
