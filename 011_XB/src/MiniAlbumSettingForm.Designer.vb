<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MiniAlbumSettingForm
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
    Me.cmdCANCEL = New System.Windows.Forms.Button
    Me.cmdOK = New System.Windows.Forms.Button
    Me.Label40 = New System.Windows.Forms.Label
    Me.cobMINIALBUM = New System.Windows.Forms.ComboBox
    Me.cmdMINIALBUM_ADD = New System.Windows.Forms.Button
    Me.cmdMINIALBUM_COPY = New System.Windows.Forms.Button
    Me.cmdMINIALBUM_DEL = New System.Windows.Forms.Button
    Me.cmdMINIALBUM_RENAME = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'cmdCANCEL
    '
    Me.cmdCANCEL.Location = New System.Drawing.Point(446, 74)
    Me.cmdCANCEL.Name = "cmdCANCEL"
    Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
    Me.cmdCANCEL.TabIndex = 7
    Me.cmdCANCEL.Text = "キャンセル"
    Me.cmdCANCEL.UseVisualStyleBackColor = True
    '
    'cmdOK
    '
    Me.cmdOK.Location = New System.Drawing.Point(351, 74)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(89, 24)
    Me.cmdOK.TabIndex = 6
    Me.cmdOK.Text = "OK"
    Me.cmdOK.UseVisualStyleBackColor = True
    '
    'Label40
    '
    Me.Label40.Location = New System.Drawing.Point(13, 16)
    Me.Label40.Name = "Label40"
    Me.Label40.Size = New System.Drawing.Size(100, 19)
    Me.Label40.TabIndex = 0
    Me.Label40.Text = "現在のミニアルバム"
    Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cobMINIALBUM
    '
    Me.cobMINIALBUM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cobMINIALBUM.FormattingEnabled = True
    Me.cobMINIALBUM.Location = New System.Drawing.Point(119, 15)
    Me.cobMINIALBUM.Name = "cobMINIALBUM"
    Me.cobMINIALBUM.Size = New System.Drawing.Size(218, 20)
    Me.cobMINIALBUM.TabIndex = 1
    '
    'cmdMINIALBUM_ADD
    '
    Me.cmdMINIALBUM_ADD.Location = New System.Drawing.Point(343, 15)
    Me.cmdMINIALBUM_ADD.Name = "cmdMINIALBUM_ADD"
    Me.cmdMINIALBUM_ADD.Size = New System.Drawing.Size(53, 19)
    Me.cmdMINIALBUM_ADD.TabIndex = 2
    Me.cmdMINIALBUM_ADD.TabStop = False
    Me.cmdMINIALBUM_ADD.Text = "新規"
    Me.cmdMINIALBUM_ADD.UseVisualStyleBackColor = True
    '
    'cmdMINIALBUM_COPY
    '
    Me.cmdMINIALBUM_COPY.Location = New System.Drawing.Point(402, 15)
    Me.cmdMINIALBUM_COPY.Name = "cmdMINIALBUM_COPY"
    Me.cmdMINIALBUM_COPY.Size = New System.Drawing.Size(53, 19)
    Me.cmdMINIALBUM_COPY.TabIndex = 3
    Me.cmdMINIALBUM_COPY.TabStop = False
    Me.cmdMINIALBUM_COPY.Text = "コピー"
    Me.cmdMINIALBUM_COPY.UseVisualStyleBackColor = True
    '
    'cmdMINIALBUM_DEL
    '
    Me.cmdMINIALBUM_DEL.Location = New System.Drawing.Point(15, 74)
    Me.cmdMINIALBUM_DEL.Name = "cmdMINIALBUM_DEL"
    Me.cmdMINIALBUM_DEL.Size = New System.Drawing.Size(80, 24)
    Me.cmdMINIALBUM_DEL.TabIndex = 5
    Me.cmdMINIALBUM_DEL.TabStop = False
    Me.cmdMINIALBUM_DEL.Text = "削除"
    Me.cmdMINIALBUM_DEL.UseVisualStyleBackColor = True
    '
    'cmdMINIALBUM_RENAME
    '
    Me.cmdMINIALBUM_RENAME.Location = New System.Drawing.Point(461, 15)
    Me.cmdMINIALBUM_RENAME.Name = "cmdMINIALBUM_RENAME"
    Me.cmdMINIALBUM_RENAME.Size = New System.Drawing.Size(74, 19)
    Me.cmdMINIALBUM_RENAME.TabIndex = 4
    Me.cmdMINIALBUM_RENAME.TabStop = False
    Me.cmdMINIALBUM_RENAME.Text = "名前の変更"
    Me.cmdMINIALBUM_RENAME.UseVisualStyleBackColor = True
    '
    'MiniAlbumSettingForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(546, 111)
    Me.ControlBox = False
    Me.Controls.Add(Me.cmdMINIALBUM_RENAME)
    Me.Controls.Add(Me.cmdMINIALBUM_DEL)
    Me.Controls.Add(Me.cmdMINIALBUM_COPY)
    Me.Controls.Add(Me.cmdMINIALBUM_ADD)
    Me.Controls.Add(Me.cobMINIALBUM)
    Me.Controls.Add(Me.Label40)
    Me.Controls.Add(Me.cmdCANCEL)
    Me.Controls.Add(Me.cmdOK)
    Me.DoubleBuffered = True
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "MiniAlbumSettingForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "ミニアルバムの設定"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Friend WithEvents Label40 As System.Windows.Forms.Label
  Friend WithEvents cobMINIALBUM As System.Windows.Forms.ComboBox
  Friend WithEvents cmdMINIALBUM_ADD As System.Windows.Forms.Button
  Friend WithEvents cmdMINIALBUM_COPY As System.Windows.Forms.Button
  Friend WithEvents cmdMINIALBUM_DEL As System.Windows.Forms.Button
  Friend WithEvents cmdMINIALBUM_RENAME As System.Windows.Forms.Button
End Class
